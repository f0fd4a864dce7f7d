<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TrackBarBrightness = New System.Windows.Forms.TrackBar
        Me.TrackBarSepiaAmount = New System.Windows.Forms.TrackBar
        Me.TrackBarReddness = New System.Windows.Forms.TrackBar
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.TSopen = New System.Windows.Forms.ToolStripButton
        Me.TSsave = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenPhotographToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutSepiaTonerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UsingSepiaTonerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarSepiaAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarReddness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(60, 90)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(388, 195)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 425)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Brightness"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(231, 425)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Sepia Strength"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(455, 425)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Red Tint"
        '
        'TrackBarBrightness
        '
        Me.TrackBarBrightness.Location = New System.Drawing.Point(28, 441)
        Me.TrackBarBrightness.Maximum = 20
        Me.TrackBarBrightness.Name = "TrackBarBrightness"
        Me.TrackBarBrightness.Size = New System.Drawing.Size(137, 45)
        Me.TrackBarBrightness.TabIndex = 9
        Me.TrackBarBrightness.Value = 10
        '
        'TrackBarSepiaAmount
        '
        Me.TrackBarSepiaAmount.Location = New System.Drawing.Point(199, 441)
        Me.TrackBarSepiaAmount.Maximum = 20
        Me.TrackBarSepiaAmount.Name = "TrackBarSepiaAmount"
        Me.TrackBarSepiaAmount.Size = New System.Drawing.Size(137, 45)
        Me.TrackBarSepiaAmount.TabIndex = 7
        Me.TrackBarSepiaAmount.Value = 6
        '
        'TrackBarReddness
        '
        Me.TrackBarReddness.Location = New System.Drawing.Point(416, 441)
        Me.TrackBarReddness.Maximum = 20
        Me.TrackBarReddness.Name = "TrackBarReddness"
        Me.TrackBarReddness.Size = New System.Drawing.Size(137, 45)
        Me.TrackBarReddness.TabIndex = 11
        Me.TrackBarReddness.Value = 6
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSopen, Me.TSsave})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(596, 25)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TSopen
        '
        Me.TSopen.Image = CType(resources.GetObject("TSopen.Image"), System.Drawing.Image)
        Me.TSopen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSopen.Name = "TSopen"
        Me.TSopen.Size = New System.Drawing.Size(112, 22)
        Me.TSopen.Text = "Open Photograph"
        '
        'TSsave
        '
        Me.TSsave.Enabled = False
        Me.TSsave.Image = CType(resources.GetObject("TSsave.Image"), System.Drawing.Image)
        Me.TSsave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSsave.Name = "TSsave"
        Me.TSsave.Size = New System.Drawing.Size(110, 22)
        Me.TSsave.Text = "Save Photograph"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(596, 24)
        Me.MenuStrip1.TabIndex = 13
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenPhotographToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenPhotographToolStripMenuItem
        '
        Me.OpenPhotographToolStripMenuItem.Image = CType(resources.GetObject("OpenPhotographToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenPhotographToolStripMenuItem.Name = "OpenPhotographToolStripMenuItem"
        Me.OpenPhotographToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OpenPhotographToolStripMenuItem.Text = "Open Photograph"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Enabled = False
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Enabled = False
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save as. . ."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutSepiaTonerToolStripMenuItem, Me.UsingSepiaTonerToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutSepiaTonerToolStripMenuItem
        '
        Me.AboutSepiaTonerToolStripMenuItem.Image = CType(resources.GetObject("AboutSepiaTonerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutSepiaTonerToolStripMenuItem.Name = "AboutSepiaTonerToolStripMenuItem"
        Me.AboutSepiaTonerToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AboutSepiaTonerToolStripMenuItem.Text = "About Sepia Toner"
        '
        'UsingSepiaTonerToolStripMenuItem
        '
        Me.UsingSepiaTonerToolStripMenuItem.Image = CType(resources.GetObject("UsingSepiaTonerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UsingSepiaTonerToolStripMenuItem.Name = "UsingSepiaTonerToolStripMenuItem"
        Me.UsingSepiaTonerToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.UsingSepiaTonerToolStripMenuItem.Text = "Using Sepia Toner"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 476)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(596, 22)
        Me.StatusStrip1.TabIndex = 14
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 498)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TrackBarReddness)
        Me.Controls.Add(Me.TrackBarSepiaAmount)
        Me.Controls.Add(Me.TrackBarBrightness)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(500, 500)
        Me.Name = "frmMain"
        Me.Text = "Sepia Toner"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarSepiaAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarReddness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TrackBarBrightness As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarSepiaAmount As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarReddness As System.Windows.Forms.TrackBar
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSopen As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenPhotographToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TSsave As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutSepiaTonerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsingSepiaTonerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
