''' <summary>
''' Appends each string passed to add as a new item in the LST list control.
''' </summary>
Public Class frmInfo

    Public Sub add(ByVal stext As String)
        LST.Items.Add(stext)
    End Sub

End Class
