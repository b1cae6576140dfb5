' Fills the language picker and applies interface text to the Update form. LoadLanguageNames fills
' a combo box whose entries SetLanguage matches literally, so the spellings must stay identical in
' both places.
Imports System.Windows.Forms
Module Language
    Public Function SetLanguage(ByVal Lang As String) As Boolean 'Set a different language.

        ' Only "English" changes anything: it sets the form title and clears four labels. Other
        ' names, including "Italiano", which has no case, leave the form unchanged, and every call
        ' returns False.
        Select Case Lang
            Case "English"
                My.Forms.Update.Text = "Update plotter software"
                My.Forms.Update.Lbl_IntroStep0.Text = ""
                My.Forms.Update.Lbl_UserCheck.Text = ""
                My.Forms.Update.Lbl_ServerCheck.Text = ""
                My.Forms.Update.Lbl_TextStep0.Text = ""

            Case "Español"
            Case "Français"
            Case "Deutch"
        End Select

        Return (False)

    End Function

    Public Function LoadLanguageNames(ByRef CB As ComboBox) As Boolean

        CB.Items.Clear()
        CB.Items.Add("Deutch")
        CB.Items.Add("English")
        CB.Items.Add("Español")
        CB.Items.Add("Français")
        CB.Items.Add("Italiano")
        CB.SelectedItem = "English"
        Return 0
    End Function

End Module
