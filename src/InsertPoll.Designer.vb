<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InsertPoll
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InsertPoll))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboPollType = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numChoices = New System.Windows.Forms.NumericUpDown()
        Me.chkMultichoice = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.chkCapture = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.numChoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.RichTextBox1.Location = New System.Drawing.Point(92, 135)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.Size = New System.Drawing.Size(760, 60)
        Me.RichTextBox1.TabIndex = 27
        Me.RichTextBox1.Text = "Choose how the results are shown, how many answers your audience can choose from" & _
    ", and whether they may pick more than one."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(90, 215)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 24)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Poll type:"
        '
        'cboPollType
        '
        Me.cboPollType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPollType.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.cboPollType.FormattingEnabled = True
        Me.cboPollType.Items.AddRange(New Object() {"Bar Chart", "3D Bar Chart", "Pie Chart", "3D Pie Chart", "3D Pie Exploded", "Doughnut", "Doughnut Exploded", "Classic PelreVo"})
        Me.cboPollType.Location = New System.Drawing.Point(330, 210)
        Me.cboPollType.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboPollType.Name = "cboPollType"
        Me.cboPollType.Size = New System.Drawing.Size(300, 32)
        Me.cboPollType.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(90, 265)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(188, 24)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Number of choices:"
        '
        'numChoices
        '
        Me.numChoices.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.numChoices.Location = New System.Drawing.Point(330, 262)
        Me.numChoices.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.numChoices.Maximum = New Decimal(New Integer() {26, 0, 0, 0})
        Me.numChoices.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numChoices.Name = "numChoices"
        Me.numChoices.Size = New System.Drawing.Size(100, 31)
        Me.numChoices.TabIndex = 2
        Me.numChoices.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'chkMultichoice
        '
        Me.chkMultichoice.AutoSize = True
        Me.chkMultichoice.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.chkMultichoice.Location = New System.Drawing.Point(92, 318)
        Me.chkMultichoice.Margin = New System.Windows.Forms.Padding(6, 2, 6, 2)
        Me.chkMultichoice.Name = "chkMultichoice"
        Me.chkMultichoice.Size = New System.Drawing.Size(440, 28)
        Me.chkMultichoice.TabIndex = 3
        Me.chkMultichoice.Text = "Allow more than one answer (multiple choice)"
        Me.chkMultichoice.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Webdings", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label6.Location = New System.Drawing.Point(700, 372)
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
        Me.TextBox1.Location = New System.Drawing.Point(120, 371)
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
        Me.chkCapture.Location = New System.Drawing.Point(92, 375)
        Me.chkCapture.Margin = New System.Windows.Forms.Padding(6, 2, 6, 2)
        Me.chkCapture.Name = "chkCapture"
        Me.chkCapture.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCapture.Size = New System.Drawing.Size(22, 21)
        Me.chkCapture.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.chkCapture, resources.GetString("chkCapture.ToolTip"))
        Me.chkCapture.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Location = New System.Drawing.Point(-2, 440)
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
        Me.Button1.Text = "Insert Poll"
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
        Me.Label2.Size = New System.Drawing.Size(380, 96)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Insert Poll"
        '
        'InsertPoll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(910, 540)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboPollType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numChoices)
        Me.Controls.Add(Me.chkMultichoice)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkCapture)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InsertPoll"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Insert Poll"
        CType(Me.numChoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

  End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPollType As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numChoices As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMultichoice As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents chkCapture As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
