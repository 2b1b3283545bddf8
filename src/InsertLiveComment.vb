Public Class InsertLiveComment

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

  End Sub


  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    ' InsertLiveComment shows its own message when the slide already has a box.
    ThisAddIn.InsertLiveComment()
    Me.Close()

  End Sub


  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    Me.Close()

  End Sub
End Class
