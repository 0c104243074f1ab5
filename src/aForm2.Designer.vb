<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class aForm2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso filter IsNot Nothing Then
                Application.RemoveMessageFilter(filter)
                Dim frm As Form = Owner
                Owner = Nothing
                frm.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(aForm2))
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.picBG = New System.Windows.Forms.PictureBox()
        Me.picResize = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picTemp = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pFaves = New System.Windows.Forms.PictureBox()
        Me.pstart = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pC1 = New System.Windows.Forms.PictureBox()
        Me.pC2 = New System.Windows.Forms.PictureBox()
        Me.pC3 = New System.Windows.Forms.PictureBox()
        Me.pC4 = New System.Windows.Forms.PictureBox()
        Me.pC5 = New System.Windows.Forms.PictureBox()
        Me.pC6 = New System.Windows.Forms.PictureBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cm1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToFavToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.picBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picResize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pFaves, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pstart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pC2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pC3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pC4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pC5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pC6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cm1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(145, 385)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(48, 17)
        Me.ListBox2.TabIndex = 34
        Me.ListBox2.Visible = False
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(145, 408)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(48, 17)
        Me.ListBox3.TabIndex = 35
        Me.ListBox3.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(145, 362)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(48, 17)
        Me.ListBox1.TabIndex = 33
        Me.ListBox1.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel1.Controls.Add(Me.ListBox4)
        Me.Panel1.Controls.Add(Me.picBG)
        Me.Panel1.Location = New System.Drawing.Point(52, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(475, 332)
        Me.Panel1.TabIndex = 37
        '
        'ListBox4
        '
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.Location = New System.Drawing.Point(35, 304)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(48, 17)
        Me.ListBox4.TabIndex = 32
        Me.ListBox4.Visible = False
        '
        'picBG
        '
        Me.picBG.Image = CType(resources.GetObject("picBG.Image"), System.Drawing.Image)
        Me.picBG.Location = New System.Drawing.Point(26, 266)
        Me.picBG.Name = "picBG"
        Me.picBG.Size = New System.Drawing.Size(21, 21)
        Me.picBG.TabIndex = 28
        Me.picBG.TabStop = False
        Me.picBG.Visible = False
        '
        'picResize
        '
        Me.picResize.Location = New System.Drawing.Point(140, 321)
        Me.picResize.Name = "picResize"
        Me.picResize.Size = New System.Drawing.Size(11, 12)
        Me.picResize.TabIndex = 38
        Me.picResize.TabStop = False
        Me.picResize.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-254, -57)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'picTemp
        '
        Me.picTemp.Image = CType(resources.GetObject("picTemp.Image"), System.Drawing.Image)
        Me.picTemp.Location = New System.Drawing.Point(171, 431)
        Me.picTemp.Name = "picTemp"
        Me.picTemp.Size = New System.Drawing.Size(22, 16)
        Me.picTemp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTemp.TabIndex = 36
        Me.picTemp.TabStop = False
        Me.picTemp.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(467, 12)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 39
        Me.PictureBox3.TabStop = False
        '
        'pFaves
        '
        Me.pFaves.BackColor = System.Drawing.Color.Transparent
        Me.pFaves.Image = CType(resources.GetObject("pFaves.Image"), System.Drawing.Image)
        Me.pFaves.Location = New System.Drawing.Point(6, 76)
        Me.pFaves.Name = "pFaves"
        Me.pFaves.Size = New System.Drawing.Size(37, 36)
        Me.pFaves.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pFaves.TabIndex = 47
        Me.pFaves.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pFaves, "Favourites")
        '
        'pstart
        '
        Me.pstart.BackColor = System.Drawing.Color.Transparent
        Me.pstart.Image = CType(resources.GetObject("pstart.Image"), System.Drawing.Image)
        Me.pstart.Location = New System.Drawing.Point(6, 34)
        Me.pstart.Name = "pstart"
        Me.pstart.Size = New System.Drawing.Size(37, 36)
        Me.pstart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pstart.TabIndex = 48
        Me.pstart.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pstart, "StartMenu")
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(445, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 40
        Me.PictureBox2.TabStop = False
        '
        'pC1
        '
        Me.pC1.BackColor = System.Drawing.Color.Transparent
        Me.pC1.Location = New System.Drawing.Point(6, 118)
        Me.pC1.Name = "pC1"
        Me.pC1.Size = New System.Drawing.Size(37, 36)
        Me.pC1.TabIndex = 41
        Me.pC1.TabStop = False
        '
        'pC2
        '
        Me.pC2.BackColor = System.Drawing.Color.Transparent
        Me.pC2.Location = New System.Drawing.Point(6, 160)
        Me.pC2.Name = "pC2"
        Me.pC2.Size = New System.Drawing.Size(37, 36)
        Me.pC2.TabIndex = 42
        Me.pC2.TabStop = False
        '
        'pC3
        '
        Me.pC3.BackColor = System.Drawing.Color.Transparent
        Me.pC3.Location = New System.Drawing.Point(6, 202)
        Me.pC3.Name = "pC3"
        Me.pC3.Size = New System.Drawing.Size(37, 36)
        Me.pC3.TabIndex = 43
        Me.pC3.TabStop = False
        '
        'pC4
        '
        Me.pC4.BackColor = System.Drawing.Color.Transparent
        Me.pC4.Location = New System.Drawing.Point(6, 244)
        Me.pC4.Name = "pC4"
        Me.pC4.Size = New System.Drawing.Size(37, 36)
        Me.pC4.TabIndex = 44
        Me.pC4.TabStop = False
        '
        'pC5
        '
        Me.pC5.BackColor = System.Drawing.Color.Transparent
        Me.pC5.Location = New System.Drawing.Point(6, 285)
        Me.pC5.Name = "pC5"
        Me.pC5.Size = New System.Drawing.Size(37, 36)
        Me.pC5.TabIndex = 43
        Me.pC5.TabStop = False
        '
        'pC6
        '
        Me.pC6.BackColor = System.Drawing.Color.Transparent
        Me.pC6.Location = New System.Drawing.Point(6, 327)
        Me.pC6.Name = "pC6"
        Me.pC6.Size = New System.Drawing.Size(37, 36)
        Me.pC6.TabIndex = 45
        Me.pC6.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 9)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(433, 19)
        Me.ProgressBar1.TabIndex = 46
        Me.ProgressBar1.Visible = False
        '
        'cm1
        '
        Me.cm1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToFavToolStripMenuItem, Me.DeleteItemToolStripMenuItem})
        Me.cm1.Name = "cm1"
        Me.cm1.Size = New System.Drawing.Size(135, 48)
        '
        'CopyToFavToolStripMenuItem
        '
        Me.CopyToFavToolStripMenuItem.Name = "CopyToFavToolStripMenuItem"
        Me.CopyToFavToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.CopyToFavToolStripMenuItem.Text = "Copy to Fav"
        '
        'DeleteItemToolStripMenuItem
        '
        Me.DeleteItemToolStripMenuItem.Name = "DeleteItemToolStripMenuItem"
        Me.DeleteItemToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.DeleteItemToolStripMenuItem.Text = "Delete Item"
        '
        'aForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(495, 389)
        Me.ControlBox = False
        Me.Controls.Add(Me.pstart)
        Me.Controls.Add(Me.pFaves)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.pC6)
        Me.Controls.Add(Me.pC5)
        Me.Controls.Add(Me.pC4)
        Me.Controls.Add(Me.pC3)
        Me.Controls.Add(Me.pC2)
        Me.Controls.Add(Me.pC1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.picResize)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picTemp)
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "aForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        CType(Me.picBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picResize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pFaves, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pstart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pC1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pC2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pC3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pC4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pC5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pC6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cm1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents picBG As System.Windows.Forms.PictureBox
    Friend WithEvents picResize As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picTemp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pC1 As System.Windows.Forms.PictureBox
    Friend WithEvents pC2 As System.Windows.Forms.PictureBox
    Friend WithEvents pC3 As System.Windows.Forms.PictureBox
    Friend WithEvents pC4 As System.Windows.Forms.PictureBox
    Friend WithEvents pC5 As System.Windows.Forms.PictureBox
    Friend WithEvents pC6 As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pFaves As System.Windows.Forms.PictureBox
    Friend WithEvents pstart As System.Windows.Forms.PictureBox
    Friend WithEvents cm1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToFavToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
