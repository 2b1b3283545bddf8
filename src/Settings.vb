' Login form that stores the typed credentials on ThisAddIn and posts them URL-encoded, with
' version details, to a start_session call. When the reply has the form subdomain#token, it saves
' both parts, marks the session open, tells the ribbon passed to its constructor to show polling
' and closes itself. Every other reply shows an error and leaves the form open for another try.
Partial Public Class Settings

#Region "Init"
    Private Sub Setup_Click(sender As System.Object, e As System.EventArgs) Handles Setup.Click
        Dim strCallData As String
        Dim strResponse As String
        Dim varSplitResponse() As String
        ' The wait cursor covers only the blocking request, and it is reset before any message box
        ' appears.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor 'change the mouse cursor.
        ThisAddIn.strUser = Me.txtUserName.Text
        ThisAddIn.strPassword = Me.txtPassword.Text
        ' Always sent as True, and concatenation turns the Boolean into its text form without URL
        ' encoding.
        ThisAddIn.cComments = True
        ' Builds key=value pairs joined by '&', e.g. user=a%40b&user_pwd=...; the last pair has no
        ' trailing '&'.
        strCallData = "user=" & System.Web.HttpUtility.UrlEncode(ThisAddIn.strUser) & "&"
        strCallData = strCallData & "user_pwd=" & System.Web.HttpUtility.UrlEncode(ThisAddIn.strPassword) & "&"
        strCallData = strCallData & "input_box=" & ThisAddIn.cComments & "&"
        strCallData = strCallData & "ppt_version=" & System.Web.HttpUtility.UrlEncode(ThisAddIn.strPPTversion) & "&"
        strCallData = strCallData & "pp_version=3.0 r647&"
        strCallData = strCallData & "pp_type=" & System.Web.HttpUtility.UrlEncode(ThisAddIn.APP_TYPE)

        strResponse = ThisAddIn.GetWebRequest("https://addin.audience-vote.example/wp-content/themes/audiencevote/alternativeCall.php?action=run_ajax&fn=start_session&new_algo=2", strCallData)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' -999 and -998 show the same message. Any other reply that holds a '#' is treated as
        ' success.
        Select Case strResponse
            Case "-999"
                MsgBox(ThisAddIn.getText(0), vbCritical + vbOKOnly, "PelreVo")
            Case "-998"
                MsgBox(ThisAddIn.getText(0), vbCritical + vbOKOnly, "PelreVo")
            Case "-1"
                MsgBox(ThisAddIn.getText(1), vbCritical + vbOKOnly, "PelreVo")
            Case "Error"
                ' Shows ThisAddIn.lastError instead of the reply text itself.
                MsgBox("Unknown response: " & ThisAddIn.lastError, vbCritical + vbOKOnly, "PelreVo")
            Case Else
                ' For "abc#xyz" this gives ("abc", "xyz"), and parts after a second '#' are
                ' ignored. A reply with no '#' gives one element with UBound 0, which the check
                ' below rejects.
                varSplitResponse = Split(strResponse, "#") ' split response in subdomain and QR token
                If UBound(varSplitResponse) < 1 Then
                    MsgBox("Unknown response: " & strResponse, vbCritical + vbOKOnly, "PelreVo")
                    Exit Sub
                End If
                ThisAddIn.strSubDomain = varSplitResponse(0)
                ThisAddIn.strQR = varSplitResponse(1)

                ' Set before the ribbon switches to polling. The form closes only on this path, so
                ' every failure keeps it open.
                ThisAddIn.SessionOpen = True

                thisRibbon.ShowPolling()
                MsgBox(ThisAddIn.getText(13), vbInformation + vbOKOnly, "PelreVo")
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Ribbon that opened this form; it is needed only after a successful login.
    ''' </summary>
    Private thisRibbon As Ribbon

    Public Sub New(theRibbon As Ribbon)
        Me.InitializeComponent()
        ' Prefills the stored user name but never the password.
        Me.txtUserName.Text = ThisAddIn.strUser
        thisRibbon = theRibbon
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("https://www.audience-vote.example")
    End Sub
    Private Sub Settings_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.txtUserName.Focus()

    End Sub

    ''' <summary>
    ''' Focus set during Load can be lost before the form is visible, so it is set again once the
    ''' form is shown.
    ''' </summary>
    Private Sub Settings_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        Me.txtUserName.Focus()

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Process.Start("https://www.audience-vote.example/my-account/lost-password/")

    End Sub

#End Region
End Class
