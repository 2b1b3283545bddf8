Public Class InsertPoll

  ''' <summary>
  ''' The poll type starts at "Bar Chart", the number of choices at the add-in's current iChoices
  ''' (kept inside the control's range) and the capture box at the add-in-wide capture default.
  ''' </summary>
  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    cboPollType.SelectedIndex = 0
    ' iChoices is 0 before Startup has run, and Value outside Minimum..Maximum throws.
    numChoices.Value = Math.Max(numChoices.Minimum, Math.Min(numChoices.Maximum, ThisAddIn.iChoices))
    chkCapture.Checked = ThisAddIn.CaptureDefault

  End Sub


  Private Sub cboPollType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPollType.SelectedIndexChanged
    ' Classic bars have twelve colours and letters; the charts are labelled A to Z. Lowering
    ' Maximum below Value brings Value down with it.
    If cboPollType.Text = "Classic PelreVo" Then
      numChoices.Maximum = 12
    Else
      numChoices.Maximum = 26
    End If

  End Sub


  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    ' InsertPoll reads the shared iChoices, so it is set first.
    ThisAddIn.iChoices = CInt(numChoices.Value)
    ThisAddIn.InsertPoll(cboPollType.Text, chkMultichoice.Checked, chkCapture.Checked)
    Me.Close()

  End Sub


  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    Me.Close()

  End Sub
End Class
