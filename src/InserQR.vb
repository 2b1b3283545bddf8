Public Class InserQR

  ''' <summary>
  ''' The ribbon is kept so the login dialog can show the voting group and the code can be
  ''' inserted through the ribbon's GetQR once signed in.
  ''' </summary>
  Private thisRibbon As Ribbon

  Public Sub New(ByVal theRibbon As Ribbon, ByVal title As String)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.Text = title
    thisRibbon = theRibbon

  End Sub


  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Dim dlg As login
    dlg = New login(thisRibbon)
    dlg.ShowDialog()

    ' A successful sign-in sets the subdomain the code links to. Otherwise this dialog stays open,
    ' so the presenter can try again or cancel.
    If ThisAddIn.strSubDomain <> "" Then
      thisRibbon.GetQR()
      Me.Close()
    End If

  End Sub


  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    Me.Close()

  End Sub
End Class
