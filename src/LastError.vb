Imports Microsoft.Win32
Public Class LastError

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    Me.Close()
  End Sub

  Private Sub LastError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Dim rk As RegistryKey
    ' A missing key or value leaves the box empty; CStr turns Nothing into an empty string.
    rk = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo")
    If Not rk Is Nothing Then
      ErrorText.Text = CStr(rk.GetValue("ppLastError"))
      rk.Close()
    End If

  End Sub
End Class
