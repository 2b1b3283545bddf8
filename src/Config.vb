Imports Microsoft.Win32

Public Class Config

  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

  End Sub


  ''' <summary>
  ''' Fills the fields from the same registry values that ThisAddIn_Startup reads.
  ''' </summary>
  Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    lblVersion.Text = "Version " & ThisAddIn.CURRENT_VERSION

    Dim regkey As RegistryKey
    regkey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo")
    ' A missing key leaves every field empty; a missing value reads as Nothing, which CBool turns
    ' into False and CStr into an empty string.
    If regkey IsNot Nothing Then
      chkProxy.Checked = CBool(regkey.GetValue("ppPxyEnabled"))
      txtHost.Text = CStr(regkey.GetValue("ppPxyHost"))
      txtPort.Text = CStr(regkey.GetValue("ppPxyPort"))
      txtUser.Text = CStr(regkey.GetValue("ppPxyUser"))
      txtPass.Text = CStr(regkey.GetValue("ppPxyPass"))
      chkCapture.Checked = CBool(regkey.GetValue("ppCapture"))
      regkey.Close()
    End If

  End Sub


  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Dim regkey As RegistryKey
    regkey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo", True)
    If regkey Is Nothing Then regkey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Pelrevo")
    ' Booleans are stored as their text ("True" / "False"), which CBool reads back.
    regkey.SetValue("ppPxyEnabled", chkProxy.Checked.ToString)
    regkey.SetValue("ppPxyHost", txtHost.Text)
    regkey.SetValue("ppPxyPort", txtPort.Text)
    regkey.SetValue("ppPxyUser", txtUser.Text)
    regkey.SetValue("ppPxyPass", txtPass.Text)
    regkey.SetValue("ppCapture", chkCapture.Checked.ToString)
    regkey.Close()

    ' The running service uses the new proxy from its next request on.
    ThisAddIn.clsService.strPxyHost = txtHost.Text
    ThisAddIn.clsService.strPxyPort = txtPort.Text
    ThisAddIn.clsService.strPxyUser = txtUser.Text
    ThisAddIn.clsService.strPxyPass = txtPass.Text
    ThisAddIn.clsService.cPxyEnabled = chkProxy.Checked
    ThisAddIn.CaptureDefault = chkCapture.Checked

    MsgBox(ThisAddIn.getText(4), MsgBoxStyle.Information, "PelreVo")
    Me.Close()

  End Sub


  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    Me.Close()

  End Sub


  Private Sub btnLastError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLastError.Click
    Dim dlg As New LastError
    dlg.ShowDialog()

  End Sub
End Class
