Partial Class Ribbon
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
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

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ribbon))
        Me.Tab1 = Me.Factory.CreateRibbonTab()
        Me.Group1 = Me.Factory.CreateRibbonGroup()
        Me.StartPolling = Me.Factory.CreateRibbonButton()
        Me.StopPolling = Me.Factory.CreateRibbonButton()
        Me.Separator1 = Me.Factory.CreateRibbonSeparator()
        Me.InsertAnswer = Me.Factory.CreateRibbonButton()
        Me.WordCloud = Me.Factory.CreateRibbonButton()
        Me.UpVote = Me.Factory.CreateRibbonButton()
        Me.CommentBox = Me.Factory.CreateRibbonButton()
        Me.QRCode = Me.Factory.CreateRibbonButton()
        Me.Separator2 = Me.Factory.CreateRibbonSeparator()
        Me.btnReset = Me.Factory.CreateRibbonButton()
        Me.btnMyAccount = Me.Factory.CreateRibbonButton()
        Me.Separator3 = Me.Factory.CreateRibbonSeparator()
        Me.Website = Me.Factory.CreateRibbonButton()
        Me.btnSettings = Me.Factory.CreateRibbonButton()
        Me.Group2 = Me.Factory.CreateRibbonGroup()
        Me.lblVote = Me.Factory.CreateRibbonLabel()
        Me.lblPresenter = Me.Factory.CreateRibbonLabel()
        Me.btnStatus = Me.Factory.CreateRibbonButton()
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
        Me.Group1.Items.Add(Me.StartPolling)
        Me.Group1.Items.Add(Me.StopPolling)
        Me.Group1.Items.Add(Me.Separator1)
        Me.Group1.Items.Add(Me.InsertAnswer)
        Me.Group1.Items.Add(Me.WordCloud)
        Me.Group1.Items.Add(Me.UpVote)
        Me.Group1.Items.Add(Me.CommentBox)
        Me.Group1.Items.Add(Me.QRCode)
        Me.Group1.Items.Add(Me.Separator2)
        Me.Group1.Items.Add(Me.btnReset)
        Me.Group1.Items.Add(Me.btnMyAccount)
        Me.Group1.Items.Add(Me.Separator3)
        Me.Group1.Items.Add(Me.Website)
        Me.Group1.Items.Add(Me.btnSettings)
        Me.Group1.Label = "PelreVo"
        Me.Group1.Name = "Group1"
        '
        'StartPolling
        '
        Me.StartPolling.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.StartPolling.Image = CType(resources.GetObject("StartPolling.Image"), System.Drawing.Image)
        Me.StartPolling.Label = "Start Polling"
        Me.StartPolling.Name = "StartPolling"
        Me.StartPolling.ScreenTip = "Starts a polling session"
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
        Me.StopPolling.SuperTip = resources.GetString("StopPolling.SuperTip")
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
        Me.InsertAnswer.ScreenTip = "Insert Poll"
        Me.InsertAnswer.ShowImage = True
        Me.InsertAnswer.SuperTip = "Inserts a multiple choice audience poll into your slide with various chart and re" & _
    "sponse options"
        '
        'WordCloud
        '
        Me.WordCloud.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.WordCloud.Image = CType(resources.GetObject("WordCloud.Image"), System.Drawing.Image)
        Me.WordCloud.Label = "Insert Word Cloud"
        Me.WordCloud.Name = "WordCloud"
        Me.WordCloud.ScreenTip = "Insert Word Cloud"
        Me.WordCloud.ShowImage = True
        Me.WordCloud.SuperTip = "Inserts an interactive Word Cloud into your slide"
        '
        'UpVote
        '
        Me.UpVote.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.UpVote.Image = CType(resources.GetObject("UpVote.Image"), System.Drawing.Image)
        Me.UpVote.Label = "Insert Up Vote"
        Me.UpVote.Name = "UpVote"
        Me.UpVote.ScreenTip = "Insert Up Vote"
        Me.UpVote.ShowImage = True
        Me.UpVote.SuperTip = "Inserts an Up Vote poll into your slide"
        '
        'CommentBox
        '
        Me.CommentBox.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.CommentBox.Image = CType(resources.GetObject("CommentBox.Image"), System.Drawing.Image)
        Me.CommentBox.Label = "Insert Live Comment"
        Me.CommentBox.Name = "CommentBox"
        Me.CommentBox.ScreenTip = "Insert Live Comment"
        Me.CommentBox.ShowImage = True
        Me.CommentBox.SuperTip = "Inserts a live audience comment text box into your slide"
        '
        'QRCode
        '
        Me.QRCode.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.QRCode.Image = CType(resources.GetObject("QRCode.Image"), System.Drawing.Image)
        Me.QRCode.Label = "Insert QR Code"
        Me.QRCode.Name = "QRCode"
        Me.QRCode.ScreenTip = "Insert QR Code"
        Me.QRCode.ShowImage = True
        Me.QRCode.SuperTip = "Inserts a QR Code into your slide which links to your audience voting page.  If y" & _
    "ou stretch this to fill the slide, it can normally be successfully scanned from " & _
    "the back of large venues."
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        '
        'btnReset
        '
        Me.btnReset.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnReset.Description = "Reset all polls in the current presentation"
        Me.btnReset.Image = CType(resources.GetObject("btnReset.Image"), System.Drawing.Image)
        Me.btnReset.Label = "Reset Polls"
        Me.btnReset.Name = "btnReset"
        Me.btnReset.ScreenTip = "Reset Polls"
        Me.btnReset.ShowImage = True
        Me.btnReset.SuperTip = "Resets the results of all polls within your whole PowerPoint presentation"
        '
        'btnMyAccount
        '
        Me.btnMyAccount.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnMyAccount.Image = CType(resources.GetObject("btnMyAccount.Image"), System.Drawing.Image)
        Me.btnMyAccount.Label = "Poll History"
        Me.btnMyAccount.Name = "btnMyAccount"
        Me.btnMyAccount.ScreenTip = "Poll History"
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
        Me.Website.SuperTip = "Help and FAQ for using PelreVo (launches in a web browser)"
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
        Me.btnSettings.SuperTip = "Proxy connection and screen capture settings plus information about PelreVo"
        Me.btnSettings.Tag = ""
        '
        'Group2
        '
        Me.Group2.Items.Add(Me.lblVote)
        Me.Group2.Items.Add(Me.lblPresenter)
        Me.Group2.Items.Add(Me.btnStatus)
        Me.Group2.Label = "Voting and Moderation"
        Me.Group2.Name = "Group2"
        Me.Group2.Visible = False
        '
        'lblVote
        '
        Me.lblVote.Label = "Audience Voting: "
        Me.lblVote.Name = "lblVote"
        '
        'lblPresenter
        '
        Me.lblPresenter.Label = "Presenter Login: https://presenter.pelrevo.example"
        Me.lblPresenter.Name = "lblPresenter"
        Me.lblPresenter.SuperTip = "This is where your audience go to vote"
        '
        'btnStatus
        '
        Me.btnStatus.Label = "View these on smart phone or tablet for best results"
        Me.btnStatus.Name = "btnStatus"
        Me.btnStatus.ScreenTip = "Let's play Snake in PowerPoint"
        Me.btnStatus.SuperTip = "Congratulations! You've discovered our hidden icebreaker game Snake! Click to play" & _
    "..."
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

    Private WithEvents tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Group1 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents InsertAnswer As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents QRCode As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Website As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator1 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator2 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents StopPolling As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents lblVote As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents lblPresenter As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Group2 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents StartPolling As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSettings As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator3 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents btnMyAccount As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnReset As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents WordCloud As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents UpVote As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CommentBox As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnStatus As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class

<System.Diagnostics.DebuggerNonUserCode()> _
<System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "14.0.0.0")> _
Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Friend ReadOnly Property Ribbon() As Ribbon
        Get
            Return Me.GetRibbon(Of Ribbon)()
        End Get
    End Property

    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub
End Class
