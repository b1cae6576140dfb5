' Adds a public click handler to the form whose body is empty, so invoking it does nothing.
Partial Class FRM0600
    Inherits System.Windows.Forms.Form

    Public Sub IMG0608Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class
