<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InsertUpVote
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InsertUpVote))
        Me.pUpVote = New System.Windows.Forms.Panel()
        Me.No2Text = New System.Windows.Forms.TextBox()
        Me.No1Text = New System.Windows.Forms.TextBox()
        Me.No2 = New System.Windows.Forms.Label()
        Me.No1 = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.chkCapture = New System.Windows.Forms.CheckBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pUpVote.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pUpVote
        '
        Me.pUpVote.Controls.Add(Me.No2Text)
        Me.pUpVote.Controls.Add(Me.No1Text)
        Me.pUpVote.Controls.Add(Me.No2)
        Me.pUpVote.Controls.Add(Me.No1)
        Me.pUpVote.Controls.Add(Me.RichTextBox1)
        Me.pUpVote.Location = New System.Drawing.Point(77, 125)
        Me.pUpVote.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pUpVote.Name = "pUpVote"
        Me.pUpVote.Size = New System.Drawing.Size(790, 250)
        Me.pUpVote.TabIndex = 53
        '
        'No2Text
        '
        Me.No2Text.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.No2Text.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.No2Text.Location = New System.Drawing.Point(35, 150)
        Me.No2Text.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.No2Text.Multiline = True
        Me.No2Text.Name = "No2Text"
        Me.No2Text.Size = New System.Drawing.Size(730, 75)
        Me.No2Text.TabIndex = 41
        Me.No2Text.Text = resources.GetString("No2Text.Text")
        '
        'No1Text
        '
        Me.No1Text.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.No1Text.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.No1Text.Location = New System.Drawing.Point(35, 85)
        Me.No1Text.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.No1Text.Multiline = True
        Me.No1Text.Name = "No1Text"
        Me.No1Text.Size = New System.Drawing.Size(730, 55)
        Me.No1Text.TabIndex = 40
        Me.No1Text.Text = "Put the topic or question for your up vote in your slide title. You can format t" & _
    "his however you like."
        '
        'No2
        '
        Me.No2.AutoSize = True
        Me.No2.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.No2.Location = New System.Drawing.Point(9, 150)
        Me.No2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.No2.Name = "No2"
        Me.No2.Size = New System.Drawing.Size(27, 24)
        Me.No2.TabIndex = 39
        Me.No2.Text = "2."
        '
        'No1
        '
        Me.No1.AutoSize = True
        Me.No1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.No1.Location = New System.Drawing.Point(9, 85)
        Me.No1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.No1.Name = "No1"
        Me.No1.Size = New System.Drawing.Size(27, 24)
        Me.No1.TabIndex = 38
        Me.No1.Text = "1."
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.RichTextBox1.Location = New System.Drawing.Point(15, 15)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.Size = New System.Drawing.Size(750, 65)
        Me.RichTextBox1.TabIndex = 27
        Me.RichTextBox1.Text = "This lets your audience send in short questions or ideas and vote up the ones the" & _
    "y like. The most popular entries are shown as bars on your slide."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Webdings", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label6.Location = New System.Drawing.Point(700, 427)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 24)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "i"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.TextBox1.Location = New System.Drawing.Point(120, 426)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(575, 39)
        Me.TextBox1.TabIndex = 48
        Me.TextBox1.Text = "Save a screen capture of the poll results in my poll history."
        Me.ToolTip1.SetToolTip(Me.TextBox1, resources.GetString("TextBox1.ToolTip"))
        '
        'chkCapture
        '
        Me.chkCapture.AutoSize = True
        Me.chkCapture.Location = New System.Drawing.Point(92, 430)
        Me.chkCapture.Margin = New System.Windows.Forms.Padding(6, 2, 6, 2)
        Me.chkCapture.Name = "chkCapture"
        Me.chkCapture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCapture.Size = New System.Drawing.Size(22, 21)
        Me.chkCapture.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.chkCapture, resources.GetString("chkCapture.ToolTip"))
        Me.chkCapture.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.LinkLabel1.Location = New System.Drawing.Point(88, 385)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(417, 24)
        Me.LinkLabel1.TabIndex = 51
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Ready to poll? Click here for our how-to guide"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Location = New System.Drawing.Point(-2, 485)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(924, 116)
        Me.Panel1.TabIndex = 47
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(518, 20)
        Me.Button2.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 71)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(650, 20)
        Me.Button1.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(217, 71)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Insert Up Vote"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Light", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Location = New System.Drawing.Point(80, 20)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(480, 96)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Insert Up Vote"
        '
        'InsertUpVote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(910, 585)
        Me.Controls.Add(Me.pUpVote)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkCapture)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InsertUpVote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insert Up Vote"
        Me.pUpVote.ResumeLayout(False)
        Me.pUpVote.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

  End Sub
    Friend WithEvents pUpVote As System.Windows.Forms.Panel
    Friend WithEvents No2Text As System.Windows.Forms.TextBox
    Friend WithEvents No1Text As System.Windows.Forms.TextBox
    Friend WithEvents No2 As System.Windows.Forms.Label
    Friend WithEvents No1 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents chkCapture As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
