Public Class Progress

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

  End Sub


  ''' <summary>
  ''' Called from the reset loop on the UI thread, so the window is repainted here rather than
  ''' waiting for the loop to end.
  ''' </summary>
  Public Sub UpdateProgress(ByVal percent As Integer)
    ' Value outside Minimum..Maximum throws.
    ProgressBar1.Value = Math.Max(ProgressBar1.Minimum, Math.Min(ProgressBar1.Maximum, percent))
    Me.Refresh()

  End Sub
End Class
