''' <summary>
''' Shows the newer version text held in ThisAddIn.newVersion and lets the user either open the
''' downloads page or mark that version as already seen.
''' </summary>
Public Class NewVersion

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub NewVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VersionDetails.Text &= vbNewLine & vbNewLine & ThisAddIn.newVersion
    End Sub

    Private Sub Setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Setup.Click
        Process.Start("https://www.pelrevo.example/downloads/")
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo", True)
        If regkey IsNot Nothing Then
            ' The login form skips this dialog while ppKnowVersion matches the reported version;
            ' no key is created when it does not already exist.
            regkey.SetValue("ppKnowVersion", ThisAddIn.newVersion)
            regkey.Close()
        End If
        Me.Close()
    End Sub
End Class
