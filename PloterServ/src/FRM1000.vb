''' <summary>
''' Edits two lists of oRange entries, l_accept and l_deny, shown in LST1000 and LST1001. init keeps
''' the caller's list objects, fills each list box with every entry's getRange text and sets the
''' form's captions. The add buttons build address and mask strings and append the makeRange2
''' result, and the remove buttons delete the selected rows. Only CMD1004 writes the list boxes back
''' into the caller's lists; CMD1005 closes and leaves them unchanged.
''' </summary>
Public Class FRM1000

    ''' <summary>
    ''' Holds the caller's list object itself, so createList clearing and refilling it changes what
    ''' the caller sees.
    ''' </summary>
    Dim l_accept As List(Of oRange)
    Dim l_deny As List(Of oRange)
    Private Sub loadList(ByVal l As List(Of oRange), ByVal oLb As ListBox)
        For i As Integer = 0 To l.Count - 1
            oLb.Items.Add(l.ElementAt(i).getRange)
        Next
    End Sub
    Public Sub init(ByRef l1 As List(Of oRange), ByRef l2 As List(Of oRange))
        l_accept = l1
        l_deny = l2
        loadList(l_accept, Me.LST1000)
        loadList(l_deny, Me.LST1001)
        CarregaIdioma()
    End Sub

    Private Sub FRM1000_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub add2List(ByVal s As String, ByVal o As ListBox)
        o.Items.Add(oRange.makeRange(s))
    End Sub

    Private Sub add2List2(ByVal s1 As String, ByVal s2 As String, ByVal o As ListBox)
        o.Items.Add(oRange.makeRange2(s1, s2))
    End Sub

    Private Sub rmvFromList(ByVal o As ListBox)
        ' The count is read once, and each pass removes the lowest selected row. For example, with
        ' rows 1 and 3 selected, row 1 goes first, then the former row 3, which is now at index 2.
        For i As Integer = 0 To o.SelectedItems.Count - 1
            o.Items.RemoveAt(o.SelectedIndex)
        Next
    End Sub

    Private Sub CarregaIdioma()
        ' If loading the language text fails, the empty Catch leaves any captions not yet set
        ' unchanged. Caption indices 3, 4, 7 and 8 are shared by both tabs.
        Try
            Dim l As FormLang = PloterServ.base.getLang.getFormLang(10)
            Me.Text = l.getNom(0)
            Me.TAB1000.TabPages.Item(0).Text = l.getNom(1)
            Me.TAB1000.TabPages.Item(1).Text = l.getNom(2)
            Me.CMD1000.Text = l.getNom(3)
            Me.CMD1001.Text = l.getNom(4)
            Me.CMD1002.Text = l.getNom(3)
            Me.CMD1003.Text = l.getNom(4)
            Me.LblIpAdAllow.Text = l.getNom(7)
            Me.LblIpMaskAllow.Text = l.getNom(8)
            Me.LblIpAdDeny.Text = l.getNom(7)
            Me.LblMaskAdDeny.Text = l.getNom(8)
            Me.CMD1004.Text = l.getNom(5)
            Me.CMD1005.Text = l.getNom(6)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CMD1000_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD1000.Click
        Dim s1, s2 As String
        s1 = Me.IP1.Text & "." & Me.IP2.Text & "." & Me.IP3.Text & "." & Me.IP4.Text
        s2 = Me.Mask1.Text & "." & Me.Mask2.Text & "." & Me.Mask3.Text & "." & Me.Mask4.Text
        add2List2(s1, s2, Me.LST1000)
    End Sub

    Private Sub CMD1001_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD1001.Click
        rmvFromList(LST1000)
    End Sub

    Private Sub CMD1005_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD1005.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub createList(ByRef l As List(Of oRange), ByVal o As ListBox)
        ' Clearing first makes the list match the list box exactly, in order, with each entry
        ' rebuilt from the item's text.
        l.Clear()
        For i As Integer = 0 To o.Items.Count - 1
            Dim r As New oRange
            r.setRange(o.Items.Item(i).ToString)
            l.Add(r)
        Next
    End Sub

    Private Sub CMD1004_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD1004.Click
        createList(l_accept, Me.LST1000)
        createList(l_deny, Me.LST1001)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub CMD1002_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD1002.Click
        Dim s1, s2 As String
        s1 = Me.IP1d.Text & "." & Me.IP2d.Text & "." & Me.IP3d.Text & "." & Me.IP4d.Text
        s2 = Me.Mask1d.Text & "." & Me.Mask2d.Text & "." & Me.Mask3d.Text & "." & Me.Mask4d.Text
        add2List2(s1, s2, Me.LST1001)
    End Sub

    Private Sub CMD1003_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD1003.Click
        rmvFromList(LST1001)
    End Sub
End Class
