Partial Class frmInstall31
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents StatusBarAdv1 As Syncfusion.Windows.Forms.Tools.StatusBarAdv
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents glblStartmsg As Syncfusion.Windows.Forms.Tools.GradientLabel
    Friend WithEvents glblMessages As Syncfusion.Windows.Forms.Tools.GradientLabel
    Friend WithEvents GradientLabel1 As Syncfusion.Windows.Forms.Tools.GradientLabel
    Friend WithEvents stbStatus As Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
    Friend WithEvents stblblStatus As Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents htmMsg As Syncfusion.Windows.Forms.HTMLUI.HTMLUIControl
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents mnuInstallation As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInstall31))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.htmMsg = New Syncfusion.Windows.Forms.HTMLUI.HTMLUIControl
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.glblMessages = New Syncfusion.Windows.Forms.Tools.GradientLabel
        Me.glblStartmsg = New Syncfusion.Windows.Forms.Tools.GradientLabel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.GradientLabel1 = New Syncfusion.Windows.Forms.Tools.GradientLabel
        Me.StatusBarAdv1 = New Syncfusion.Windows.Forms.Tools.StatusBarAdv
        Me.stbStatus = New Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
        Me.stblblStatus = New Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuInstallation = New System.Windows.Forms.MenuItem
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel
        Me.pnlTop.SuspendLayout()
        CType(Me.htmMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        CType(Me.StatusBarAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusBarAdv1.SuspendLayout()
        CType(Me.stbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stblblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.htmMsg)
        Me.pnlTop.Controls.Add(Me.PictureBox1)
        Me.pnlTop.Controls.Add(Me.glblMessages)
        Me.pnlTop.Controls.Add(Me.glblStartmsg)
        Me.pnlTop.Controls.Add(Me.pnlBottom)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(488, 332)
        Me.pnlTop.TabIndex = 0
        '
        'htmMsg
        '
        Me.htmMsg.AutoScroll = True
        Me.htmMsg.AutoScrollMinSize = New System.Drawing.Size(462, 215)
        Me.htmMsg.BackColor = System.Drawing.Color.White
        Me.htmMsg.DefaultFormat.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.htmMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.htmMsg.EnableMultithreading = False
        Me.htmMsg.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.htmMsg.IsOriginalTextCached = True
        Me.htmMsg.Location = New System.Drawing.Point(0, 70)
        Me.htmMsg.Name = "htmMsg"
        Me.htmMsg.ShowTitle = False
        Me.htmMsg.Size = New System.Drawing.Size(488, 230)
        Me.htmMsg.StartupDocument = ""
        Me.htmMsg.StartupFolder = ""
        Me.htmMsg.TabIndex = 4
        Me.htmMsg.Text = "<html/>"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(488, 70)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'glblMessages
        '
        Me.glblMessages.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer)))
        Me.glblMessages.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.glblMessages.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.glblMessages.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.glblMessages.Location = New System.Drawing.Point(0, 296)
        Me.glblMessages.Name = "glblMessages"
        Me.glblMessages.Size = New System.Drawing.Size(492, 8)
        Me.glblMessages.TabIndex = 2
        Me.glblMessages.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.glblMessages.Visible = False
        '
        'glblStartmsg
        '
        Me.glblStartmsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.glblStartmsg.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer)))
        Me.glblStartmsg.BorderSides = System.Windows.Forms.Border3DSide.Top
        Me.glblStartmsg.BorderStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.glblStartmsg.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.glblStartmsg.Location = New System.Drawing.Point(0, 288)
        Me.glblStartmsg.Name = "glblStartmsg"
        Me.glblStartmsg.Size = New System.Drawing.Size(492, 16)
        Me.glblStartmsg.TabIndex = 1
        Me.glblStartmsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.glblStartmsg.Visible = False
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnHelp)
        Me.pnlBottom.Controls.Add(Me.btnNext)
        Me.pnlBottom.Controls.Add(Me.btnExit)
        Me.pnlBottom.Controls.Add(Me.GradientLabel1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 300)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(488, 32)
        Me.pnlBottom.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.Location = New System.Drawing.Point(8, 5)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 23)
        Me.btnHelp.TabIndex = 24
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(361, 6)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(56, 23)
        Me.btnNext.TabIndex = 23
        Me.btnNext.Text = "&Next"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(420, 6)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(56, 23)
        Me.btnExit.TabIndex = 22
        Me.btnExit.Text = "&Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'GradientLabel1
        '
        Me.GradientLabel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(247, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer)))
        Me.GradientLabel1.BorderSides = System.Windows.Forms.Border3DSide.Bottom
        Me.GradientLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.GradientLabel1.Location = New System.Drawing.Point(0, 0)
        Me.GradientLabel1.Name = "GradientLabel1"
        Me.GradientLabel1.Size = New System.Drawing.Size(492, 32)
        Me.GradientLabel1.TabIndex = 0
        Me.GradientLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusBarAdv1
        '
        Me.StatusBarAdv1.BorderColor = System.Drawing.Color.Black
        Me.StatusBarAdv1.Controls.Add(Me.stbStatus)
        Me.StatusBarAdv1.Controls.Add(Me.stblblStatus)
        Me.StatusBarAdv1.CustomLayoutBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.StatusBarAdv1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBarAdv1.Location = New System.Drawing.Point(0, 332)
        Me.StatusBarAdv1.Name = "StatusBarAdv1"
        Me.StatusBarAdv1.Padding = New System.Windows.Forms.Padding(3)
        Me.StatusBarAdv1.Size = New System.Drawing.Size(488, 30)
        Me.StatusBarAdv1.Spacing = New System.Drawing.Size(2, 2)
        Me.StatusBarAdv1.TabIndex = 2
        '
        'stbStatus
        '
        Me.stbStatus.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.stbStatus.BackColor = System.Drawing.Color.AliceBlue
        Me.stbStatus.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.stbStatus.BorderColor = System.Drawing.Color.Black
        Me.stbStatus.HAlign = Syncfusion.Windows.Forms.Tools.HorzFlowAlign.Right
        Me.stbStatus.Location = New System.Drawing.Point(55, 2)
        Me.stbStatus.Name = "stbStatus"
        Me.stbStatus.Size = New System.Drawing.Size(360, 22)
        Me.stbStatus.TabIndex = 3
        Me.stbStatus.Text = Nothing
        '
        'stblblStatus
        '
        Me.stblblStatus.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.stblblStatus.BackColor = System.Drawing.Color.Transparent
        Me.stblblStatus.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.stblblStatus.BorderColor = System.Drawing.Color.Black
        Me.stblblStatus.BorderSingle = System.Windows.Forms.ButtonBorderStyle.None
        Me.stblblStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.stblblStatus.HAlign = Syncfusion.Windows.Forms.Tools.HorzFlowAlign.Left
        Me.stblblStatus.Location = New System.Drawing.Point(0, 2)
        Me.stblblStatus.Name = "stblblStatus"
        Me.stblblStatus.PreferredSize = New System.Drawing.Size(53, 18)
        Me.stblblStatus.Size = New System.Drawing.Size(53, 22)
        Me.stblblStatus.TabIndex = 0
        Me.stblblStatus.Text = "Status:"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 0
        Me.mnuExit.Text = "Exit"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 1
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout, Me.mnuInstallation})
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "About"
        '
        'mnuInstallation
        '
        Me.mnuInstallation.Index = 1
        Me.mnuInstallation.Text = "Installation"
        '
        'GradientPanel1
        '
        Me.GradientPanel1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer)))
        Me.GradientPanel1.BorderColor = System.Drawing.Color.Black
        Me.GradientPanel1.Controls.Add(Me.pnlTop)
        Me.GradientPanel1.Controls.Add(Me.StatusBarAdv1)
        Me.GradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(492, 366)
        Me.GradientPanel1.TabIndex = 4
        '
        'frmInstall31
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(492, 366)
        Me.Controls.Add(Me.GradientPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmInstall31"
        Me.Text = "WIN-PST 3.1 Installation"
        Me.pnlTop.ResumeLayout(False)
        CType(Me.htmMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.StatusBarAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusBarAdv1.ResumeLayout(False)
        CType(Me.stbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stblblStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GradientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
