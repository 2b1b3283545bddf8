' Logs the user in to the polling web service and then checks for a newer add-in version. The
' credentials go into shared ThisAddIn fields and are sent through clsService. A subdomain#id
' reply fills strSubDomain, strQR and strUser and opens the session before the ribbon shows
' polling. The version check runs only after a successful login and only when the HKCU
' Software\Pelrevo key exists.
Imports System.Web

Public Class login

#Region " Private Methods "

    Private Sub Setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Setup.Click

        Cursor.Current = Cursors.WaitCursor

        ' The shared fields are set before validation, so they hold the typed values even when the
        ' handler returns early.
        ThisAddIn.strUser = txtUserName.Text
        ThisAddIn.strPassword = txtPassword.Text

        'Set comments to true
        ThisAddIn.cComments = True

        If ThisAddIn.strUser.Trim = String.Empty Or ThisAddIn.strPassword.Trim = String.Empty Then
            MsgBox("Please enter your email (or voting url) and password.", MsgBoxStyle.Critical, "PelreVo")
            Return
        End If

        ' Both values are URL-encoded so that characters such as & or = in a password cannot split
        ' the form fields.
        Dim request As String = "fn=login&user=" & HttpUtility.UrlEncode(ThisAddIn.strUser)
        request &= "&password=" & HttpUtility.UrlEncode(ThisAddIn.strPassword)

        If Not ThisAddIn.clsService.GetWebRequest(request, 10000) Then
            Cursor.Current = Cursors.Default
            MsgBox(ThisAddIn.clsService.Data, MsgBoxStyle.Critical, "PelreVo")
            Return
        End If

        Cursor.Current = Cursors.Default

        ' A reply without a "#" is shown as unknown. "abc#xyz" gives subdomain "abc" and "xyz" as
        ' both QR and user.
        Dim arrInitResponse() As String = Split(ThisAddIn.clsService.Data, "#")
        If UBound(arrInitResponse) < 1 Then
            MsgBox("Unknown response: " & ThisAddIn.clsService.Data, MsgBoxStyle.Critical, "PelreVo")
            Return
        End If
        ' Only index 1 is read after the subdomain, so any further "#" parts are ignored, and the
        ' typed user is replaced by the returned id.
        ThisAddIn.strSubDomain = arrInitResponse(0)
        ThisAddIn.strQR = arrInitResponse(1)
        ThisAddIn.strUser = arrInitResponse(1)
        ThisAddIn.SessionOpen = True

        'This stores the email /userid of the next successful log in.
        SaveSetting("PelreVo", "Data", "User", ThisAddIn.strUser)

        'This stores the unique Url of the next successful log in.
        SaveSetting("PelreVo", "Data", "Url", ThisAddIn.strSubDomain)

        'Run the Ribbon code to display the Polling button
        thisRibbon.ShowPolling()
        ' Closing the form does not stop this handler, so the message and the version check below
        ' still run.
        Me.Close()

        MsgBox("Polling has started. You can now start your presentation.", MsgBoxStyle.Information, "PelreVo")

        Dim regkey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Pelrevo")

        If Not regkey Is Nothing Then
            Dim versionRequest As String = "fn=get_version&type=" & ThisAddIn.APP_TYPE & "&version=" & ThisAddIn.CURRENT_VERSION & "&userid=" & ThisAddIn.strUser
            If ThisAddIn.clsService.GetWebRequest(versionRequest, 10000) Then
                ThisAddIn.newVersion = ThisAddIn.clsService.Data

                If ThisAddIn.newVersion <> "" Then
                    ' The dialog appears only when the reported version differs from the one
                    ' stored as seen, while the ribbon button is shown for any non-empty reply.
                    If regkey.GetValue("ppKnowVersion") <> ThisAddIn.newVersion Then
                        Dim frm As New NewVersion
                        frm.ShowDialog()
                    End If
                    thisRibbon.ShowNewVersion()
                End If
            End If
            regkey.Close()
        End If


    End Sub

#End Region


    Private thisRibbon As Ribbon

    Public Sub New(ByVal theRibbon As Ribbon)
        InitializeComponent()
        ' Prefills the box with the saved subdomain, since the field also accepts a voting url.
        txtUserName.Text = ThisAddIn.strSubDomain
        thisRibbon = theRibbon
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("https://www.pelrevo.example")
    End Sub

    Private Sub login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtUserName.Focus()
    End Sub

    Private Sub login_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtUserName.Focus()
    End Sub


    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Process.Start("https://www.pelrevo.example/my-account/lost-password/")
    End Sub
End Class
