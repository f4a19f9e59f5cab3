Namespace App.Viewer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
	Inherits System.Windows.Forms.Form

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

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
		Me.帮助HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.关于AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.解锁限制ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
		Me.TabControl1 = New BSlibv.BSTabPage.TabControl()
		Me.MenuStrip1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.StatusStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MenuStrip1
		'
		Me.MenuStrip1.AutoSize = False
		Me.MenuStrip1.BackColor = System.Drawing.Color.White
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.帮助HToolStripMenuItem})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Size = New System.Drawing.Size(1184, 28)
		Me.MenuStrip1.TabIndex = 0
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'帮助HToolStripMenuItem
		'
		Me.帮助HToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.关于AToolStripMenuItem, Me.解锁限制ToolStripMenuItem})
		Me.帮助HToolStripMenuItem.Name = "帮助HToolStripMenuItem"
		Me.帮助HToolStripMenuItem.Size = New System.Drawing.Size(61, 24)
		Me.帮助HToolStripMenuItem.Text = "Help(&H)"
		'
		'关于AToolStripMenuItem
		'
		Me.关于AToolStripMenuItem.Name = "关于AToolStripMenuItem"
		Me.关于AToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
		Me.关于AToolStripMenuItem.Text = "About(&A)"
		'
		'解锁限制ToolStripMenuItem
		'
		Me.解锁限制ToolStripMenuItem.Name = "解锁限制ToolStripMenuItem"
		Me.解锁限制ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
		Me.解锁限制ToolStripMenuItem.Text = "Unlock"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(230, 230, 230)
		Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Label1.Location = New System.Drawing.Point(0, 28)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(1184, 1)
		Me.Label1.TabIndex = 1
		'
		'ToolStrip1
		'
		Me.ToolStrip1.AutoSize = False
		Me.ToolStrip1.BackColor = System.Drawing.Color.White
		Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator1, Me.ToolStripButton4, Me.ToolStripButton5})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 29)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(1184, 35)
		Me.ToolStrip1.TabIndex = 2
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'ToolStripButton1
		'
		Me.ToolStripButton1.AutoSize = False
		Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton1.Image = ResourceAccess.ResourceStrings.GetBitmap19()
		Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
		Me.ToolStripButton1.Name = "ToolStripButton1"
		Me.ToolStripButton1.Size = New System.Drawing.Size(30, 33)
		Me.ToolStripButton1.Text = "ToolStripButton1"
		Me.ToolStripButton1.ToolTipText = "Back"
		'
		'ToolStripButton2
		'
		Me.ToolStripButton2.AutoSize = False
		Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ToolStripButton2.Image = ResourceAccess.ResourceStrings.GetBitmap14()
		Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton2.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
		Me.ToolStripButton2.Name = "ToolStripButton2"
		Me.ToolStripButton2.Size = New System.Drawing.Size(30, 33)
		Me.ToolStripButton2.Text = "ToolStripButton1"
		Me.ToolStripButton2.ToolTipText = "Next"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 35)
		'
		'ToolStripButton4
		'
		Me.ToolStripButton4.AutoSize = False
		Me.ToolStripButton4.Image = ResourceAccess.ResourceStrings.GetBitmap16()
		Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton4.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
		Me.ToolStripButton4.Name = "ToolStripButton4"
		Me.ToolStripButton4.Size = New System.Drawing.Size(100, 33)
		Me.ToolStripButton4.Text = "Document"
		Me.ToolStripButton4.ToolTipText = "Document"
		'
		'ToolStripButton5
		'
		Me.ToolStripButton5.AutoSize = False
		Me.ToolStripButton5.Image = ResourceAccess.ResourceStrings.GetBitmap16()
		Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ToolStripButton5.Margin = New System.Windows.Forms.Padding(1, 1, 3, 1)
		Me.ToolStripButton5.Name = "ToolStripButton5"
		Me.ToolStripButton5.Size = New System.Drawing.Size(110, 33)
		Me.ToolStripButton5.Text = "Import"
		Me.ToolStripButton5.ToolTipText = "Import"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(230, 230, 230)
		Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
		Me.Label2.Location = New System.Drawing.Point(0, 64)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(1184, 5)
		Me.Label2.TabIndex = 4
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel5})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 685)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(1184, 26)
		Me.StatusStrip1.TabIndex = 6
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'ToolStripStatusLabel5
		'
		Me.ToolStripStatusLabel5.AutoToolTip = True
		Me.ToolStripStatusLabel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
		Me.ToolStripStatusLabel5.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
		Me.ToolStripStatusLabel5.Image = ResourceAccess.ResourceStrings.就绪
		Me.ToolStripStatusLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
		Me.ToolStripStatusLabel5.LinkColor = System.Drawing.Color.Crimson
		Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
		Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(52, 21)
		Me.ToolStripStatusLabel5.Text = "Ready"
		'
		'Timer1
		'
		Me.Timer1.Interval = 150
		'
		'TabControl1
		'
		Me.TabControl1.BackColor = System.Drawing.Color.FromArgb(230, 230, 230)
		Me.TabControl1.BackHighColor = System.Drawing.Color.Transparent
		Me.TabControl1.BackLowColor = System.Drawing.Color.White
		Me.TabControl1.BorderColor = System.Drawing.Color.FromArgb(141, 178, 227)
		Me.TabControl1.BorderColorDisabled = System.Drawing.Color.FromArgb(141, 178, 227)
		Me.TabControl1.CloseButtonVisible = True
		Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl1.KeyCloseEnabled = False
		Me.TabControl1.KeyTabEnabled = False
		Me.TabControl1.Location = New System.Drawing.Point(0, 69)
		Me.TabControl1.MenuRenderer = Nothing
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.Size = New System.Drawing.Size(1184, 616)
		Me.TabControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
		Me.TabControl1.TabBackHighColor = System.Drawing.Color.White
		Me.TabControl1.TabBackHighColorDisabled = System.Drawing.Color.White
		Me.TabControl1.TabBackLowColor = System.Drawing.Color.FromArgb(240, 250, 250)
		Me.TabControl1.TabBackLowColorDisabled = System.Drawing.Color.FromArgb(191, 219, 254)
		Me.TabControl1.TabBorderEnhanced = True
		Me.TabControl1.TabCloseButtonImage = Nothing
		Me.TabControl1.TabCloseButtonImageDisabled = Nothing
		Me.TabControl1.TabCloseButtonImageHot = Nothing
		Me.TabControl1.TabCloseButtonSize = New System.Drawing.Size(14, 14)
		Me.TabControl1.TabCloseButtonVisible = False
		Me.TabControl1.TabGlassGradient = True
		Me.TabControl1.TabHeight = 25
		Me.TabControl1.TabIconSize = New System.Drawing.Size(0, 0)
		Me.TabControl1.TabIndex = 7
		Me.TabControl1.TabLeftOffset = 1
		Me.TabControl1.TabMinimumWidth = 80
		Me.TabControl1.TabOffset = -8
		Me.TabControl1.TabPadLeft = 20
		Me.TabControl1.TabTop = 1
		Me.TabControl1.TopSeparator = False
		'
		'MainForm
		'
		Me.AllowDrop = True
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(1184, 711)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.MenuStrip1)
		Me.DoubleBuffered = True
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MainMenuStrip = Me.MenuStrip1
		Me.Name = "MainForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Main Window"
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
	Friend WithEvents TabControl1 As BSlibv.BSTabPage.TabControl
	Friend WithEvents 帮助HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents 关于AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 解锁限制ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
