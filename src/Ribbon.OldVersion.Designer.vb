Partial Class Ribbon
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    'Required by the Component Designer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If (Not (container) Is Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ribbon))
        Me.Tab1 = Me.Factory.CreateRibbonTab
        Me.Group1 = Me.Factory.CreateRibbonGroup
        Me.ToggleButton1 = Me.Factory.CreateRibbonToggleButton
        Me.StartPolling = Me.Factory.CreateRibbonButton
        Me.StopPolling = Me.Factory.CreateRibbonButton
        Me.Separator1 = Me.Factory.CreateRibbonSeparator
        Me.InsertAnswer = Me.Factory.CreateRibbonButton
        Me.QRCode = Me.Factory.CreateRibbonButton
        Me.Separator2 = Me.Factory.CreateRibbonSeparator
        Me.btnLiveComm = Me.Factory.CreateRibbonButton
        Me.btnMyAccount = Me.Factory.CreateRibbonButton
        Me.Separator3 = Me.Factory.CreateRibbonSeparator
        Me.Website = Me.Factory.CreateRibbonButton
        Me.btnSettings = Me.Factory.CreateRibbonButton
        Me.Group2 = Me.Factory.CreateRibbonGroup
        Me.lblVote = Me.Factory.CreateRibbonLabel
        Me.lblVoteURL = Me.Factory.CreateRibbonLabel
        Me.Tab1.SuspendLayout()
        Me.Group1.SuspendLayout()
        Me.Group2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.Groups.Add(Me.Group1)
        Me.Tab1.Groups.Add(Me.Group2)
        Me.Tab1.Label = "PelreVo"
        Me.Tab1.Name = "Tab1"
        '
        'Group1
        '
        Me.Group1.Items.Add(Me.ToggleButton1)
        Me.Group1.Items.Add(Me.StartPolling)
        Me.Group1.Items.Add(Me.StopPolling)
        Me.Group1.Items.Add(Me.Separator1)
        Me.Group1.Items.Add(Me.InsertAnswer)
        Me.Group1.Items.Add(Me.QRCode)
        Me.Group1.Items.Add(Me.Separator2)
        Me.Group1.Items.Add(Me.btnLiveComm)
        Me.Group1.Items.Add(Me.btnMyAccount)
        Me.Group1.Items.Add(Me.Separator3)
        Me.Group1.Items.Add(Me.Website)
        Me.Group1.Items.Add(Me.btnSettings)
        Me.Group1.Label = "PelreVo"
        Me.Group1.Name = "Group1"
        '
        'ToggleButton1
        '
        Me.ToggleButton1.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ToggleButton1.Image = CType(resources.GetObject("ToggleButton1.Image"), System.Drawing.Image)
        Me.ToggleButton1.Label = "Start Polling"
        Me.ToggleButton1.Name = "ToggleButton1"
        Me.ToggleButton1.ScreenTip = "Start/Stop Polling"
        Me.ToggleButton1.ShowImage = True
        Me.ToggleButton1.SuperTip = "Click this button to start polling"
        Me.ToggleButton1.Visible = False
        '
        'StartPolling
        '
        Me.StartPolling.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.StartPolling.Image = CType(resources.GetObject("StartPolling.Image"), System.Drawing.Image)
        Me.StartPolling.Label = "Start Polling"
        Me.StartPolling.Name = "StartPolling"
        Me.StartPolling.ScreenTip = "Start Polling"
        Me.StartPolling.ShowImage = True
        Me.StartPolling.SuperTip = "Click this button to start polling."
        '
        'StopPolling
        '
        Me.StopPolling.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.StopPolling.Image = CType(resources.GetObject("StopPolling.Image"), System.Drawing.Image)
        Me.StopPolling.Label = "Stop Polling"
        Me.StopPolling.Name = "StopPolling"
        Me.StopPolling.ScreenTip = "Stop Polling"
        Me.StopPolling.ShowImage = True
        Me.StopPolling.SuperTip = "Click this button to stop polling."
        Me.StopPolling.Tag = ""
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        '
        'InsertAnswer
        '
        Me.InsertAnswer.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.InsertAnswer.Image = CType(resources.GetObject("InsertAnswer.Image"), System.Drawing.Image)
        Me.InsertAnswer.Label = "Insert Poll"
        Me.InsertAnswer.Name = "InsertAnswer"
        Me.InsertAnswer.ScreenTip = "Insert a Poll"
        Me.InsertAnswer.ShowImage = True
        Me.InsertAnswer.SuperTip = "Inserts a Poll on the current slide."
        '
        'QRCode
        '
        Me.QRCode.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.QRCode.Image = CType(resources.GetObject("QRCode.Image"), System.Drawing.Image)
        Me.QRCode.Label = "Insert QR Code"
        Me.QRCode.Name = "QRCode"
        Me.QRCode.ScreenTip = "Insert QR Code"
        Me.QRCode.ShowImage = True
        Me.QRCode.SuperTip = "Inserts a QR Code into the current slide."
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        '
        'btnLiveComm
        '
        Me.btnLiveComm.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnLiveComm.Image = CType(resources.GetObject("btnLiveComm.Image"), System.Drawing.Image)
        Me.btnLiveComm.Label = "Live Comments"
        Me.btnLiveComm.Name = "btnLiveComm"
        Me.btnLiveComm.ShowImage = True
        Me.btnLiveComm.SuperTip = "View live audience comments from current or most recent session (launches a web b" & _
    "rowser)."
        '
        'btnMyAccount
        '
        Me.btnMyAccount.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnMyAccount.Image = CType(resources.GetObject("btnMyAccount.Image"), System.Drawing.Image)
        Me.btnMyAccount.Label = "Poll History"
        Me.btnMyAccount.Name = "btnMyAccount"
        Me.btnMyAccount.ScreenTip = "My Account"
        Me.btnMyAccount.ShowImage = True
        Me.btnMyAccount.SuperTip = "View historical poll data (launches a web browser)."
        Me.btnMyAccount.Tag = "Go to My Account"
        '
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        '
        'Website
        '
        Me.Website.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Website.Image = CType(resources.GetObject("Website.Image"), System.Drawing.Image)
        Me.Website.Label = "Online Help/FAQ"
        Me.Website.Name = "Website"
        Me.Website.ScreenTip = "Online Help/FAQ"
        Me.Website.ShowImage = True
        Me.Website.SuperTip = "Help to get you started with the addin."
        Me.Website.Tag = ""
        '
        'btnSettings
        '
        Me.btnSettings.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnSettings.Image = CType(resources.GetObject("btnSettings.Image"), System.Drawing.Image)
        Me.btnSettings.Label = "Settings"
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.ScreenTip = "PelreVo Settings"
        Me.btnSettings.ShowImage = True
        Me.btnSettings.SuperTip = "Proxy settings and program information."
        Me.btnSettings.Tag = ""
        '
        'Group2
        '
        Me.Group2.Items.Add(Me.lblVote)
        Me.Group2.Items.Add(Me.lblVoteURL)
        Me.Group2.Label = "Polling"
        Me.Group2.Name = "Group2"
        Me.Group2.Visible = False
        '
        'lblVote
        '
        Me.lblVote.Label = "Your audience voting address:"
        Me.lblVote.Name = "lblVote"
        '
        'lblVoteURL
        '
        Me.lblVoteURL.Label = "http://demo.pelrevo.com"
        Me.lblVoteURL.Name = "lblVoteURL"
        '
        'Ribbon
        '
        Me.Name = "Ribbon"
        Me.RibbonType = "Microsoft.PowerPoint.Presentation"
        Me.Tabs.Add(Me.Tab1)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.Group1.ResumeLayout(False)
        Me.Group1.PerformLayout()
        Me.Group2.ResumeLayout(False)
        Me.Group2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToggleButton1 As Microsoft.Office.Tools.Ribbon.RibbonToggleButton
    Friend WithEvents lblVoteURL As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents btnLiveComm As Microsoft.Office.Tools.Ribbon.RibbonButton

End Class
