Public Class InsertUpVote

  ''' <summary>
  ''' The checkbox starts from the add-in-wide capture default, and only this dialog's ticked state
  ''' is passed on to InsertPoll.
  ''' </summary>
  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    chkCapture.Checked = ThisAddIn.CaptureDefault

  End Sub


  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    ThisAddIn.iChoices = 12
    ' Insert before closing, so chkCapture is still read from the open form.
    ThisAddIn.InsertPoll("Up Vote", False, chkCapture.Checked)
    Me.Close()

  End Sub


  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    Me.Close()

  End Sub

  Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    Process.Start("https://www.pelrevo.com/how-to/up-votes")
  End Sub
End Class
