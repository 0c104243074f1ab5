<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.GroupBoxDisplayOptions = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelScreenLocation = New System.Windows.Forms.Panel()
        Me.RadioButtonLowerRight = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUpperRight = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLowerLeft = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUpperLeft = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.ButtonBlue1 = New JumpPad.ButtonBlue()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ButtonRed1 = New JumpPad.ButtonRed()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxDisplayOptions.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelScreenLocation.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxDisplayOptions
        '
        Me.GroupBoxDisplayOptions.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxDisplayOptions.Controls.Add(Me.Label2)
        Me.GroupBoxDisplayOptions.Controls.Add(Me.NumericUpDown1)
        Me.GroupBoxDisplayOptions.Controls.Add(Me.Label1)
        Me.GroupBoxDisplayOptions.Controls.Add(Me.PanelScreenLocation)
        Me.GroupBoxDisplayOptions.Location = New System.Drawing.Point(12, 22)
        Me.GroupBoxDisplayOptions.Name = "GroupBoxDisplayOptions"
        Me.GroupBoxDisplayOptions.Size = New System.Drawing.Size(200, 182)
        Me.GroupBoxDisplayOptions.TabIndex = 1
        Me.GroupBoxDisplayOptions.TabStop = False
        Me.GroupBoxDisplayOptions.Text = "HotSpot &Location on Main Screen"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(141, 145)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Pixels"
        Me.ToolTip1.SetToolTip(Me.Label2, "Hotspot Target area size")
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown1.Location = New System.Drawing.Point(96, 142)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(39, 16)
        Me.NumericUpDown1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "Hotspot Target area size")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Hotspot Size"
        Me.ToolTip1.SetToolTip(Me.Label1, "Hotspot Target area size")
        '
        'PanelScreenLocation
        '
        Me.PanelScreenLocation.BackColor = System.Drawing.Color.White
        Me.PanelScreenLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelScreenLocation.Controls.Add(Me.RadioButtonLowerRight)
        Me.PanelScreenLocation.Controls.Add(Me.RadioButtonUpperRight)
        Me.PanelScreenLocation.Controls.Add(Me.RadioButtonLowerLeft)
        Me.PanelScreenLocation.Controls.Add(Me.RadioButtonUpperLeft)
        Me.PanelScreenLocation.Location = New System.Drawing.Point(26, 31)
        Me.PanelScreenLocation.Name = "PanelScreenLocation"
        Me.PanelScreenLocation.Size = New System.Drawing.Size(149, 100)
        Me.PanelScreenLocation.TabIndex = 0
        '
        'RadioButtonLowerRight
        '
        Me.RadioButtonLowerRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonLowerRight.Location = New System.Drawing.Point(128, 79)
        Me.RadioButtonLowerRight.Name = "RadioButtonLowerRight"
        Me.RadioButtonLowerRight.Size = New System.Drawing.Size(20, 20)
        Me.RadioButtonLowerRight.TabIndex = 4
        Me.RadioButtonLowerRight.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonLowerRight, "Bottom Tight corner on Main Screen")
        Me.RadioButtonLowerRight.UseVisualStyleBackColor = True
        '
        'RadioButtonUpperRight
        '
        Me.RadioButtonUpperRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonUpperRight.Location = New System.Drawing.Point(128, -1)
        Me.RadioButtonUpperRight.Name = "RadioButtonUpperRight"
        Me.RadioButtonUpperRight.Size = New System.Drawing.Size(20, 20)
        Me.RadioButtonUpperRight.TabIndex = 1
        Me.RadioButtonUpperRight.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonUpperRight, "Top Right corner on Main Screen")
        Me.RadioButtonUpperRight.UseVisualStyleBackColor = True
        '
        'RadioButtonLowerLeft
        '
        Me.RadioButtonLowerLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonLowerLeft.Location = New System.Drawing.Point(-1, 79)
        Me.RadioButtonLowerLeft.Name = "RadioButtonLowerLeft"
        Me.RadioButtonLowerLeft.Size = New System.Drawing.Size(20, 20)
        Me.RadioButtonLowerLeft.TabIndex = 3
        Me.RadioButtonLowerLeft.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonLowerLeft, "Bottom Left corner on Main Screen")
        Me.RadioButtonLowerLeft.UseVisualStyleBackColor = True
        '
        'RadioButtonUpperLeft
        '
        Me.RadioButtonUpperLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonUpperLeft.Location = New System.Drawing.Point(-1, -1)
        Me.RadioButtonUpperLeft.Name = "RadioButtonUpperLeft"
        Me.RadioButtonUpperLeft.Size = New System.Drawing.Size(20, 20)
        Me.RadioButtonUpperLeft.TabIndex = 0
        Me.RadioButtonUpperLeft.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButtonUpperLeft, "Top Left corner on Main Screen")
        Me.RadioButtonUpperLeft.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(413, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(15, 31)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(161, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "&Dim Screen behind JumpPad"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Dims the screen behind JumpPad")
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(15, 54)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(142, 17)
        Me.CheckBox2.TabIndex = 3
        Me.CheckBox2.Text = "&Aero Border on JumpPad"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "Shows an Aero Border on JumpPad")
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'ButtonBlue1
        '
        Me.ButtonBlue1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBlue1.BackColor = System.Drawing.Color.Transparent
        Me.ButtonBlue1.BackgroundImage = CType(resources.GetObject("ButtonBlue1.BackgroundImage"), System.Drawing.Image)
        Me.ButtonBlue1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonBlue1.DownImage = CType(resources.GetObject("ButtonBlue1.DownImage"), System.Drawing.Image)
        Me.ButtonBlue1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ButtonBlue1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonBlue1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonBlue1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonBlue1.Location = New System.Drawing.Point(332, 370)
        Me.ButtonBlue1.Name = "ButtonBlue1"
        Me.ButtonBlue1.OverImage = CType(resources.GetObject("ButtonBlue1.OverImage"), System.Drawing.Image)
        Me.ButtonBlue1.Size = New System.Drawing.Size(86, 35)
        Me.ButtonBlue1.TabIndex = 4
        Me.ButtonBlue1.Text = "&Save"
        Me.ToolTip1.SetToolTip(Me.ButtonBlue1, "Save settings and Hide Options Window")
        Me.ButtonBlue1.UpImage = CType(resources.GetObject("ButtonBlue1.UpImage"), System.Drawing.Image)
        Me.ButtonBlue1.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox1.Location = New System.Drawing.Point(0, 360)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(429, 57)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'ButtonRed1
        '
        Me.ButtonRed1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRed1.BackColor = System.Drawing.Color.Transparent
        Me.ButtonRed1.BackgroundImage = CType(resources.GetObject("ButtonRed1.BackgroundImage"), System.Drawing.Image)
        Me.ButtonRed1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonRed1.DownImage = CType(resources.GetObject("ButtonRed1.DownImage"), System.Drawing.Image)
        Me.ButtonRed1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ButtonRed1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonRed1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonRed1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonRed1.Location = New System.Drawing.Point(12, 370)
        Me.ButtonRed1.Name = "ButtonRed1"
        Me.ButtonRed1.OverImage = CType(resources.GetObject("ButtonRed1.OverImage"), System.Drawing.Image)
        Me.ButtonRed1.Size = New System.Drawing.Size(86, 35)
        Me.ButtonRed1.TabIndex = 6
        Me.ButtonRed1.Text = "&Exit JumpPad"
        Me.ToolTip1.SetToolTip(Me.ButtonRed1, "Exit and Close JumpPad")
        Me.ButtonRed1.UpImage = CType(resources.GetObject("ButtonRed1.UpImage"), System.Drawing.Image)
        Me.ButtonRed1.UseVisualStyleBackColor = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(509, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 4
        Me.PictureBox3.TabStop = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(15, 77)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox3.TabIndex = 7
        Me.CheckBox3.Text = "Always Refresh Icons"
        Me.ToolTip1.SetToolTip(Me.CheckBox3, "Always look for new Apps Installed")
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(15, 100)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(93, 17)
        Me.CheckBox4.TabIndex = 11
        Me.CheckBox4.Text = "Use ShortPath"
        Me.ToolTip1.SetToolTip(Me.CheckBox4, "Get the path to a folder as  aline of short text.  If the app does not work corre" & _
        "ctly, try this option.")
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Enabled = False
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(162, 140)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(32, 21)
        Me.Button8.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.Button8, "Save")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Icon Size"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(91, 120)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(36, 17)
        Me.RadioButton1.TabIndex = 9
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "32"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(134, 120)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(36, 17)
        Me.RadioButton2.TabIndex = 10
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "48"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(218, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 182)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(118, 141)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(41, 20)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.Text = "0"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(15, 145)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox5.TabIndex = 12
        Me.CheckBox5.Text = "Custom Icon Size"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(286, 101)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(114, 34)
        Me.Button7.TabIndex = 12
        Me.Button7.Text = "Reset All Folders"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 211)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(406, 143)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Custom Folders"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(266, 44)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "WARNING!  Choosing a Custom Folder with a LOT of files can slow down JumpPad, and" & _
    " may even cause the system to hang."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(286, 59)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(114, 34)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "Choose Folder"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(144, 59)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(114, 34)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Choose Folder"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(12, 59)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(114, 34)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Choose Folder"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(286, 19)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(114, 34)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Choose Folder"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(144, 19)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 34)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Choose Folder"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(111, 34)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Choose Folder"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.White
        Me.PictureBox4.Location = New System.Drawing.Point(0, 404)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox4.TabIndex = 14
        Me.PictureBox4.TabStop = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.BackColor = System.Drawing.Color.White
        Me.CheckBox6.Location = New System.Drawing.Point(156, 380)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(115, 17)
        Me.CheckBox6.TabIndex = 15
        Me.CheckBox6.Text = "Start with Windows"
        Me.CheckBox6.UseVisualStyleBackColor = False
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 417)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxDisplayOptions)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.ButtonRed1)
        Me.Controls.Add(Me.ButtonBlue1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Config"
        Me.GroupBoxDisplayOptions.ResumeLayout(False)
        Me.GroupBoxDisplayOptions.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelScreenLocation.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBoxDisplayOptions As System.Windows.Forms.GroupBox
    Friend WithEvents PanelScreenLocation As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonLowerRight As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUpperRight As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLowerLeft As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUpperLeft As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonBlue1 As JumpPad.ButtonBlue
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonRed1 As JumpPad.ButtonRed
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
End Class
