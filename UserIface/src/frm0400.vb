Imports UserIface.base
Imports UserIface.cte

Public Class FRM0400

    Private Sub FRM0400_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Texts are set before the combos are filled.
        LoadLanguage()
        NEWLoadLang(CBLanguage, PROG_DIR, 0)
        NEWInitUnits(CBUnits, getProgSettings.getUnits)
    End Sub

    ''' <summary>
    ''' Only file names are listed, not full paths. Any error, such as a missing folder or setting
    ''' SelectedIndex on an empty list, leaves the combo as it was.
    ''' </summary>
    Private Sub LoadLang(ByVal c As ComboBox, ByVal s As String, ByVal selected As Integer)
        On Error GoTo e0
        Dim s_Array() As String 'array temporal que recibe el split
        Dim s_path As String 'directorio de idiomas
        Dim file As String ' cada fila del primer array
        Dim file_Array() As String ' el primer array transformado en el array del recortado
        s_path = sAppPath & "\LANG\" & s
        file_Array = System.IO.Directory.GetFiles(s_path, "*.*")
        c.Items.Clear()
        For Each file In file_Array
            s_Array = Split(file, "\")
            c.Items.Add(s_Array(UBound(s_Array)))
        Next file
        file_Array = Nothing
        If selected = 0 Then
            c.SelectedIndex = selected
        Else
            c.SelectedIndex = selected
        End If

e0:
    End Sub

    Private Sub NEWLoadLang(ByVal c As ComboBox, ByVal s As String, ByVal selected As Integer)
        'loguem idiomes disponibles a la combo del frm0400
        On Error GoTo e0
        Dim s_Array() As String 'array temporal que recibe el split
        Dim s_path As String 'directorio de idiomas
        Dim file As String ' cada fila del primer array
        Dim file_Array() As String ' el primer array transformado en el array del recortado
        s_path = sAppPath & cte.LANG & s
        file_Array = System.IO.Directory.GetFiles(s_path, "*.*")
        c.Items.Clear()
        For Each file In file_Array
            c.Items.Add(System.IO.Path.GetFileName(file))
        Next file
        file_Array = Nothing
        If selected = 0 Then
            c.SelectedIndex = selected
        Else
            c.SelectedIndex = selected
        End If
        ' the language in use is shown selected, so Accept keeps it
        If c.FindStringExact(getProgSettings.getLanguage) > 0 Then c.SelectedIndex = c.FindStringExact(getProgSettings.getLanguage)

e0:
    End Sub

    Private Sub NEWInitUnits(ByVal c As ComboBox, ByVal selected As String)
        ' NEW VERSION of LoadUnits()
        ' posem les unitats a les combo i seleccionem la que toca 
        ' agafem la selecció del fitxer de setup , Pot llegir inch o , mm ,els dos guarden la mateixa langresolution

        Dim i As Integer = 0
        c.Items.Clear()
        c.Items.Add("mm")
        c.Items.Add("inch")
        ' Any stored value other than an exact "mm" selects inch.
        If StrComp(selected, c.Items.Item(0).ToString) = 0 Then
            c.SelectedIndex = 0
        Else
            c.SelectedIndex = 1
        End If

    End Sub

    Private Sub LoadUnits(ByVal c As ComboBox, ByVal selected As Integer)
        Dim i As Integer = 0
        c.Items.Clear()
        c.Items.Add("mm")
        c.Items.Add("inch")
        ' Indexes outside 0..1 fall back to mm.
        If selected < 2 And selected >= 0 Then
            i = selected
        Else
            i = 0
        End If
        c.SelectedIndex = i
    End Sub

    Private Sub ButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccept.Click
        Dim res As Integer = 0

        ' Units are saved only if the language was saved. On error the dialog stays open.
        res = getLang.NEWGuardar_LangMiss(getProgSettings, CBLanguage.Text)

        If res = 0 Then

            If CBUnits.SelectedIndex = 0 Then
                getProgSettings.setUnits("mm")
                getProgSettings.Save()
            Else
                getProgSettings.setUnits("inch")
                getProgSettings.Save()
            End If
            ' FRM0600 is refreshed only while its timer is running. Its texts are reloaded in
            ' either case.
            If FRM0600.TMR_Refresh.Enabled = True Then
                Actualitza(FRM0600)
            End If
            InitIdioma()
            FRM0600.LoadLanguage()
            Close()

        Else
            MsgBox(mMsgs.getErr(res, True), MsgBoxStyle.Information, mMsgs.getText(52, False))
        End If

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    Private Sub LoadLanguage()
        Try

            With getLang.getFormLang(4)
                ' Empty entries keep the designer's text. Any exception leaves all the designer
                ' texts in place.
                If String.Compare(.getNom(0), "") <> 0 Then Text = .getNom(0)
                If String.Compare(.getNom(1), "") <> 0 Then LBLlanguage.Text = .getNom(1)
                If String.Compare(.getNom(2), "") <> 0 Then LBLunits.Text = .getNom(2)
                If String.Compare(.getNom(3), "") <> 0 Then ButtonAccept.Text = .getNom(3)
                If String.Compare(.getNom(4), "") <> 0 Then ButtonCancel.Text = .getNom(4)
            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens on a double-click, not a single click.
    ''' </summary>
    Private Sub PBLang_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBLang.MouseDoubleClick
        Dim frm As New SetModeTest
        frm.ShowDialog()
    End Sub

End Class
