Partial Public Class formPhases
    Inherits System.Windows.Forms.Form

    Private myButtonStart As Button
    Private myButtonFinish As Button
    Private myListBox As ListBox
    Private myProgressBar As System.Windows.Forms.ProgressBar
    Private myLabelSteps As System.Windows.Forms.Label

End Class
