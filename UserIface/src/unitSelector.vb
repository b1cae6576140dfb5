''' <summary>
''' Takes a length in millimetres or inches and reports it in millimetres. oldIndex holds the unit
''' the text was last accepted in, so a unit change can convert the text or restore the previous
''' selection.
''' </summary>
Public Class unitSelector
    Dim oldIndex As Integer = 0


    Public Sub Init(ByVal iDefault As Integer)
        unitats.Items.Clear()
        unitats.Items.Add("mm")
        unitats.Items.Add("inch")
        num.Text = 0

        'Seleccionar per defecte MM
        If iDefault < 2 And iDefault >= 0 Then
            oldIndex = iDefault
        Else
            oldIndex = 0
        End If
        unitats.SelectedIndex = oldIndex
    End Sub
    Public Sub Init()
        Me.Init(0)
    End Sub
    Public Sub setText(ByVal sTitle As String)
        ' Cuts captions to ten characters plus a dot, so 'Thicknesses' shows as 'Thicknesse.'.
        If sTitle.Length > 10 Then
            sTitle = Mid(sTitle, 1, 10) + "."
        End If
        txt.Text = sTitle
    End Sub
    Public Function validNumber() As Boolean

        ' In millimetres only an unsigned whole number passes, so '12.5' and '-3' fail. In inches
        ' any numeric text passes.
        If oldIndex = unitConverter.MM Then
            Dim result As Integer = 0
            Return UInt32.TryParse(num.Text, result)
        ElseIf oldIndex = unitConverter.INCH Then
            Return IsNumeric(num.Text)
        End If

    End Function

    Public Function getValue() As Integer
        If validNumber() Then
            'parest la mesura a mm
            If unitats.SelectedIndex = unitConverter.MM Then
                Return num.Text
            ElseIf unitats.SelectedIndex = unitConverter.INCH Then
                Return unitConverter.inchs2mm(num.Text)
            End If
        Else
            Return 0
        End If
    End Function
    Private Sub unitats_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles unitats.SelectedIndexChanged
        ' Restoring SelectedIndex refires this handler. The -1 Tag makes that nested call only
        ' reset Tag to 0 instead of converting. For example, 2 inches becomes 51 mm.
        If unitats.Tag = 0 Then

            If validNumber() Then

                If (unitats.SelectedIndex = unitConverter.MM And oldIndex = unitConverter.INCH) Then
                    num.Text = unitConverter.inchs2mm(num.Text)

                ElseIf unitats.SelectedIndex = unitConverter.INCH And oldIndex = unitConverter.MM Then

                    num.Text = unitConverter.mm2inchs(num.Text)

                End If
                oldIndex = unitats.SelectedIndex
            Else
                unitats.Tag = -1
                unitats.SelectedIndex = oldIndex
                MsgBox("Selection error")
            End If
        Else
            unitats.Tag = 0
        End If
    End Sub
End Class
