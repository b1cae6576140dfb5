''' <summary>
''' Answers the message boxes a job shows while it runs on the test thread: a WinForms timer,
''' which ticks inside the box's modal loop, presses the first button whose text is one of those given.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Private WithEvents tmr As New Timer With {.Interval = 200}
    Private sButtons() As String
    Public Answered As New List(Of String)

    Public Sub New(ByVal ParamArray buttons() As String)
        sButtons = buttons
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms
            If f.GetType.Name.Contains("MessageBox") Then
                For Each c As Control In f.Controls
                    If TypeOf c Is Button AndAlso sButtons.Contains(c.Text.Replace("&", "")) Then
                        Answered.Add(String.Join(" ", (From l In f.Controls.OfType(Of Label)() Select l.Text)) & f.Text)
                        CType(c, Button).PerformClick()
                        Return
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
    End Sub
End Class
