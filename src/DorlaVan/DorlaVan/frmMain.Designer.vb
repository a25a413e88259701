Namespace DorlaVan
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.TrayMenu = New System.Windows.Forms.ContextMenu()
        Me.mnuShow = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.lbMireTecOnline = New DevComponents.DotNetBar.Controls.ReflectionLabel()
        Me.btnEnterKey = New DevComponents.DotNetBar.ButtonX()
        Me.tabMain = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tabStatistics = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tabScheduler = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.picStatistics = New System.Windows.Forms.PictureBox()
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.picScheduler = New System.Windows.Forms.PictureBox()
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tabSettings = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.tabApplications = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.lbProfileClr1 = New System.Windows.Forms.Label()
        Me.lbProfile2 = New DevComponents.DotNetBar.LabelX()
        Me.lbProfileClr2 = New System.Windows.Forms.Label()
        Me.lbProfile1 = New DevComponents.DotNetBar.LabelX()
        Me.lbProfile3 = New DevComponents.DotNetBar.LabelX()
        Me.lbProfileClr3 = New System.Windows.Forms.Label()
        Me.mnuDiv2 = New System.Windows.Forms.MenuItem()
        Me.mnuToolsTurnOffMonitor = New System.Windows.Forms.MenuItem()
        Me.mnuToolsSleep = New System.Windows.Forms.MenuItem()
        Me.mnuToolsHibernate = New System.Windows.Forms.MenuItem()
        Me.mnuDiv4 = New System.Windows.Forms.MenuItem()
        Me.stipProfile = New DevComponents.DotNetBar.SuperTooltip()
        Me.mnuDiv1 = New System.Windows.Forms.MenuItem()
        Me.mnuPause = New System.Windows.Forms.MenuItem()
        Me.mnuDiv3 = New System.Windows.Forms.MenuItem()
        Me.cmbLanguage = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lbLanguage = New DevComponents.DotNetBar.LabelX()
        Me.chkRunMinimized = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRunOnStartup = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkCloseToTray = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.dgvApplications = New System.Windows.Forms.DataGridView()
        Me.lbHelp = New DevComponents.DotNetBar.LabelX()
        Me.chkAlwaysOnTop = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.sliderOpacity = New DevComponents.DotNetBar.Controls.Slider()
        Me.numComputerConsumption = New DevComponents.Editors.IntegerInput()
        Me.lbComputerConsumption = New DevComponents.DotNetBar.LabelX()
        Me.lbWatt = New DevComponents.DotNetBar.LabelX()
        Me.numMoneyPerKwh = New DevComponents.Editors.DoubleInput()
        Me.lbPriceForKwh = New DevComponents.DotNetBar.LabelX()
        Me.txtCurrencySymbol = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lbSavingInfo = New DevComponents.DotNetBar.LabelX()
        Me.dgvSavingInfo = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAppIcon = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colAppName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAppCPU = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAppProfile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.mnuToolsLockComputer = New System.Windows.Forms.MenuItem()
        Me.btnCustomize2 = New DevComponents.DotNetBar.ButtonX()
        Me.btnCustomize3 = New DevComponents.DotNetBar.ButtonX()
        Me.btnChooseApplication = New DevComponents.DotNetBar.ButtonX()
        Me.btnRemoveApplication = New DevComponents.DotNetBar.ButtonX()
        Me.btnWizard = New DevComponents.DotNetBar.ButtonX()
        Me.btnCheckForUpdates = New DevComponents.DotNetBar.ButtonX()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.mnuDiv5 = New System.Windows.Forms.MenuItem()
        Me.wbMini = New System.Windows.Forms.WebBrowser()
        CType(Me.tabMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        CType(Me.picStatistics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScheduler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel4.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        CType(Me.dgvApplications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numComputerConsumption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMoneyPerKwh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSavingInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TrayMenu
        '
        Me.TrayMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShow, Me.mnuDiv2, Me.mnuDiv5, Me.mnuDiv1, Me.mnuPause, Me.mnuDiv3, Me.mnuToolsLockComputer, Me.mnuToolsSleep, Me.mnuToolsHibernate, Me.mnuToolsTurnOffMonitor, Me.mnuDiv4, Me.mnuExit, Me.mnuAbout})
        '
        'mnuShow
        '
        Me.mnuShow.DefaultItem = True
        Me.mnuShow.Index = 0
        Me.mnuShow.Text = "Show MireTec"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 10
        Me.mnuExit.Text = "Exit"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(444, 594)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(132, 24)
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnClose.SuperTooltip = Me.stipProfile
        Me.btnClose.TabIndex = 23
        Me.btnClose.Text = "Close"
        '
        'lbMireTecOnline
        '
        Me.lbMireTecOnline.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lbMireTecOnline.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.lbMireTecOnline.Font = New System.Drawing.Font("Arial", 25.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMireTecOnline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.lbMireTecOnline.Location = New System.Drawing.Point(11, 12)
        Me.lbMireTecOnline.Name = "lbMireTecOnline"
        Me.lbMireTecOnline.Size = New System.Drawing.Size(254, 36)
        Me.lbMireTecOnline.TabIndex = 41
        Me.lbMireTecOnline.Tag = "AutoResizeDisabled"
        Me.lbMireTecOnline.Text = "MireTec"
        '
        'btnEnterKey
        '
        Me.btnEnterKey.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEnterKey.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnterKey.Location = New System.Drawing.Point(244, 594)
        Me.btnEnterKey.Name = "btnEnterKey"
        Me.btnEnterKey.Size = New System.Drawing.Size(132, 24)
        Me.btnEnterKey.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEnterKey.SuperTooltip = Me.stipProfile
        Me.btnEnterKey.TabIndex = 48
        Me.btnEnterKey.Text = "Enter a key"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TabControlPanel1)
        Me.tabMain.Controls.Add(Me.TabControlPanel2)
        Me.tabMain.Controls.Add(Me.TabControlPanel4)
        Me.tabMain.Controls.Add(Me.TabControlPanel3)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.ForeColor = System.Drawing.Color.Black
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedTabFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold)
        Me.tabMain.SelectedTabIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(601, 653)
        Me.tabMain.SplitButtonFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold)
        Me.tabMain.SplitButtonValue = True
        Me.tabMain.Style = DevComponents.DotNetBar.eTabStripStyle.VS2005
        Me.tabMain.TabFont = New System.Drawing.Font("Segoe UI", 9.25!, System.Drawing.FontStyle.Bold)
        Me.tabMain.TabIndex = 53
        Me.tabMain.Tabs.Add(Me.tabApplications)
        Me.tabMain.Tabs.Add(Me.tabScheduler)
        Me.tabMain.Tabs.Add(Me.tabStatistics)
        Me.tabMain.Tabs.Add(Me.tabSettings)
        Me.tabMain.Text = "TabControl1"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.TabControlPanel1.Controls.Add(Me.picStatistics)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 28)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(601, 625)
        Me.TabControlPanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.ForeColor.Color = System.Drawing.Color.Black
        Me.TabControlPanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.TabItemText
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 0
        Me.TabControlPanel1.TabItem = Me.tabStatistics
        '
        'tabStatistics
        '
        Me.tabStatistics.Name = "tabStatistics"
        Me.tabStatistics.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Blue
        Me.tabStatistics.Text = "Statistics"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.TabControlPanel2.Controls.Add(Me.picScheduler)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 28)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(601, 625)
        Me.TabControlPanel2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.ForeColor.Color = System.Drawing.Color.Black
        Me.TabControlPanel2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.TabItemText
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 0
        Me.TabControlPanel2.TabItem = Me.tabScheduler
        '
        'tabScheduler
        '
        Me.tabScheduler.Name = "tabScheduler"
        Me.tabScheduler.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Blue
        Me.tabScheduler.Text = "Profiles"
        '
        'picStatistics
        '
        Me.picStatistics.Cursor = System.Windows.Forms.Cursors.Default
        Me.picStatistics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picStatistics.Location = New System.Drawing.Point(1, 1)
        Me.picStatistics.Name = "picStatistics"
        Me.picStatistics.Size = New System.Drawing.Size(599, 623)
        Me.picStatistics.TabIndex = 9
        Me.picStatistics.TabStop = False
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Enabled = True
        Me.tmrRefresh.Interval = 2000
        '
        'picScheduler
        '
        Me.picScheduler.Cursor = System.Windows.Forms.Cursors.Default
        Me.picScheduler.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picScheduler.Location = New System.Drawing.Point(1, 1)
        Me.picScheduler.Name = "picScheduler"
        Me.picScheduler.Size = New System.Drawing.Size(599, 623)
        Me.picScheduler.TabIndex = 9
        Me.picScheduler.TabStop = False
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.TabControlPanel4.Controls.Add(Me.lbMireTecOnline)
        Me.TabControlPanel4.Controls.Add(Me.lbLanguage)
        Me.TabControlPanel4.Controls.Add(Me.cmbLanguage)
        Me.TabControlPanel4.Controls.Add(Me.chkRunMinimized)
        Me.TabControlPanel4.Controls.Add(Me.chkRunOnStartup)
        Me.TabControlPanel4.Controls.Add(Me.chkCloseToTray)
        Me.TabControlPanel4.Controls.Add(Me.chkAlwaysOnTop)
        Me.TabControlPanel4.Controls.Add(Me.sliderOpacity)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 28)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(601, 625)
        Me.TabControlPanel4.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.TabControlPanel4.Style.BorderSide = CType(((((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.Style.ForeColor.Color = System.Drawing.Color.Black
        Me.TabControlPanel4.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.TabItemText
        Me.TabControlPanel4.Style.GradientAngle = 90
        Me.TabControlPanel4.TabIndex = 0
        Me.TabControlPanel4.TabItem = Me.tabSettings
        '
        'tabSettings
        '
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Blue
        Me.tabSettings.Text = "Settings"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.TabControlPanel3.Controls.Add(Me.dgvApplications)
        Me.TabControlPanel3.Controls.Add(Me.btnCustomize2)
        Me.TabControlPanel3.Controls.Add(Me.btnCustomize3)
        Me.TabControlPanel3.Controls.Add(Me.lbProfileClr1)
        Me.TabControlPanel3.Controls.Add(Me.lbProfile2)
        Me.TabControlPanel3.Controls.Add(Me.lbProfileClr2)
        Me.TabControlPanel3.Controls.Add(Me.lbProfile1)
        Me.TabControlPanel3.Controls.Add(Me.lbProfile3)
        Me.TabControlPanel3.Controls.Add(Me.lbProfileClr3)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 28)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(601, 625)
        Me.TabControlPanel3.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.ForeColor.Color = System.Drawing.Color.Black
        Me.TabControlPanel3.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.TabItemText
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 0
        Me.TabControlPanel3.TabItem = Me.tabApplications
        '
        'tabApplications
        '
        Me.tabApplications.Name = "tabApplications"
        Me.tabApplications.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Blue
        Me.tabApplications.Text = "Applications"
        '
        'lbProfileClr1
        '
        Me.lbProfileClr1.BackColor = System.Drawing.Color.Black
        Me.lbProfileClr1.Location = New System.Drawing.Point(159, 424)
        Me.lbProfileClr1.Name = "lbProfileClr1"
        Me.lbProfileClr1.Size = New System.Drawing.Size(12, 11)
        Me.lbProfileClr1.TabIndex = 60
        '
        'lbProfile2
        '
        Me.lbProfile2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lbProfile2.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.lbProfile2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbProfile2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.lbProfile2.Location = New System.Drawing.Point(413, 417)
        Me.lbProfile2.Name = "lbProfile2"
        Me.lbProfile2.Size = New System.Drawing.Size(128, 26)
        Me.lbProfile2.TabIndex = 53
        Me.lbProfile2.Text = "Power 2"
        Me.lbProfile2.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lbProfileClr2
        '
        Me.lbProfileClr2.BackColor = System.Drawing.Color.Black
        Me.lbProfileClr2.ForeColor = System.Drawing.Color.Transparent
        Me.lbProfileClr2.Location = New System.Drawing.Point(408, 424)
        Me.lbProfileClr2.Name = "lbProfileClr2"
        Me.lbProfileClr2.Size = New System.Drawing.Size(12, 11)
        Me.lbProfileClr2.TabIndex = 59
        '
        'lbProfile1
        '
        Me.lbProfile1.BackColor = System.Drawing.Color.Black
        Me.lbProfile1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbProfile1.ForeColor = System.Drawing.Color.White
        Me.lbProfile1.Location = New System.Drawing.Point(19, 417)
        Me.lbProfile1.Name = "lbProfile1"
        Me.lbProfile1.Size = New System.Drawing.Size(134, 26)
        Me.lbProfile1.TabIndex = 51
        Me.lbProfile1.Text = "Max Perform."
        '
        'lbProfile3
        '
        Me.lbProfile3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lbProfile3.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.lbProfile3.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbProfile3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.lbProfile3.Location = New System.Drawing.Point(245, 417)
        Me.lbProfile3.Name = "lbProfile3"
        Me.lbProfile3.Size = New System.Drawing.Size(134, 26)
        Me.lbProfile3.TabIndex = 56
        Me.lbProfile3.Text = "Power Saver"
        '
        'lbProfileClr3
        '
        Me.lbProfileClr3.BackColor = System.Drawing.Color.Black
        Me.lbProfileClr3.Location = New System.Drawing.Point(240, 424)
        Me.lbProfileClr3.Name = "lbProfileClr3"
        Me.lbProfileClr3.Size = New System.Drawing.Size(12, 11)
        Me.lbProfileClr3.TabIndex = 61
        '
        'mnuDiv2
        '
        Me.mnuDiv2.Index = 1
        Me.mnuDiv2.Text = "-"
        '
        'mnuToolsTurnOffMonitor
        '
        Me.mnuToolsTurnOffMonitor.Index = 8
        Me.mnuToolsTurnOffMonitor.Text = "Turn Off Monitor"
        '
        'mnuToolsSleep
        '
        Me.mnuToolsSleep.Index = 7
        Me.mnuToolsSleep.Text = "Sleep"
        '
        'mnuToolsHibernate
        '
        Me.mnuToolsHibernate.Index = 6
        Me.mnuToolsHibernate.Text = "Hibernate"
        '
        'mnuDiv4
        '
        Me.mnuDiv4.Index = 9
        Me.mnuDiv4.Text = "-"
        '
        'stipProfile
        '
        '
        '
        '
        Me.stipProfile.BackgroundStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.stipProfile.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.stipProfile.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.stipProfile.BackgroundStyle.BorderWidth = 1
        Me.stipProfile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.stipProfile.BackgroundStyle.PaddingBottom = 2
        Me.stipProfile.BackgroundStyle.PaddingLeft = 2
        Me.stipProfile.BackgroundStyle.PaddingRight = 2
        Me.stipProfile.BackgroundStyle.PaddingTop = 2
        '
        '
        '
        Me.stipProfile.FooterStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.stipProfile.FooterStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.stipProfile.FooterStyle.BorderColor = System.Drawing.Color.Black
        Me.stipProfile.FooterStyle.BorderWidth = 1
        Me.stipProfile.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.stipProfile.FooterStyle.PaddingBottom = 2
        Me.stipProfile.FooterStyle.PaddingLeft = 2
        Me.stipProfile.FooterStyle.PaddingRight = 2
        Me.stipProfile.FooterStyle.PaddingTop = 2
        '
        '
        '
        Me.stipProfile.MessageStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.stipProfile.MessageStyle.PaddingBottom = 1
        Me.stipProfile.MessageStyle.PaddingLeft = 1
        Me.stipProfile.MessageStyle.PaddingRight = 1
        Me.stipProfile.MessageStyle.PaddingTop = 1
        '
        '
        '
        Me.stipProfile.TitleStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.stipProfile.TitleStyle.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.stipProfile.TitleStyle.BackColorGradientAngle = 90
        Me.stipProfile.TitleStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.stipProfile.TitleStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.stipProfile.TitleStyle.BorderBottomWidth = 1
        Me.stipProfile.TitleStyle.BorderColor = System.Drawing.Color.Black
        Me.stipProfile.TitleStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.stipProfile.TitleStyle.BorderLeftWidth = 1
        Me.stipProfile.TitleStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.stipProfile.TitleStyle.BorderRightWidth = 1
        Me.stipProfile.TitleStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.stipProfile.TitleStyle.BorderTopWidth = 1
        Me.stipProfile.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.stipProfile.TitleStyle.PaddingBottom = 2
        Me.stipProfile.TitleStyle.PaddingLeft = 2
        Me.stipProfile.TitleStyle.PaddingRight = 2
        Me.stipProfile.TitleStyle.PaddingTop = 2
        '
        'mnuDiv1
        '
        Me.mnuDiv1.Index = 3
        Me.mnuDiv1.Text = "-"
        '
        'mnuPause
        '
        Me.mnuPause.Index = 4
        Me.mnuPause.Text = "Pause"
        '
        'mnuDiv3
        '
        Me.mnuDiv3.Index = 5
        Me.mnuDiv3.Text = "-"
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DisplayMember = "Text"
        Me.cmbLanguage.Location = New System.Drawing.Point(444, 107)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(132, 22)
        Me.cmbLanguage.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.cmbLanguage.TabIndex = 50
        '
        'lbLanguage
        '
        '
        '
        '
        Me.lbLanguage.BackgroundStyle.Class = ""
        Me.lbLanguage.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbLanguage.Location = New System.Drawing.Point(310, 107)
        Me.lbLanguage.Name = "lbLanguage"
        Me.lbLanguage.Size = New System.Drawing.Size(130, 22)
        Me.lbLanguage.TabIndex = 49
        Me.lbLanguage.Text = "Language"
        '
        'chkRunMinimized
        '
        Me.chkRunMinimized.Cursor = System.Windows.Forms.Cursors.Hand
        '
        '
        '
        Me.chkRunMinimized.BackgroundStyle.Class = ""
        Me.chkRunMinimized.Location = New System.Drawing.Point(48, 94)
        Me.chkRunMinimized.Name = "chkRunMinimized"
        Me.chkRunMinimized.Size = New System.Drawing.Size(130, 22)
        Me.chkRunMinimized.TabIndex = 44
        Me.chkRunMinimized.Text = "RunMinimized"
        '
        'chkRunOnStartup
        '
        Me.chkRunOnStartup.Cursor = System.Windows.Forms.Cursors.Hand
        '
        '
        '
        Me.chkRunOnStartup.BackgroundStyle.Class = ""
        Me.chkRunOnStartup.Location = New System.Drawing.Point(48, 66)
        Me.chkRunOnStartup.Name = "chkRunOnStartup"
        Me.chkRunOnStartup.Size = New System.Drawing.Size(130, 22)
        Me.chkRunOnStartup.TabIndex = 43
        Me.chkRunOnStartup.Text = "RunOnStartup"
        '
        'chkCloseToTray
        '
        Me.chkCloseToTray.Cursor = System.Windows.Forms.Cursors.Hand
        '
        '
        '
        Me.chkCloseToTray.BackgroundStyle.Class = ""
        Me.chkCloseToTray.Location = New System.Drawing.Point(48, 38)
        Me.chkCloseToTray.Name = "chkCloseToTray"
        Me.chkCloseToTray.Size = New System.Drawing.Size(130, 22)
        Me.chkCloseToTray.TabIndex = 42
        Me.chkCloseToTray.Text = "CloseToTray"
        '
        'dgvApplications
        '
        Me.dgvApplications.AllowUserToResizeColumns = False
        Me.dgvApplications.AllowUserToResizeRows = False
        Me.dgvApplications.BackgroundColor = System.Drawing.Color.Gray
        Me.dgvApplications.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.dgvApplications.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvApplications.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvApplications.GridColor = System.Drawing.Color.Black
        Me.dgvApplications.Location = New System.Drawing.Point(10, 10)
        Me.dgvApplications.MultiSelect = False
        Me.dgvApplications.Name = "dgvApplications"
        Me.dgvApplications.ReadOnly = True
        Me.dgvApplications.RowHeadersVisible = False
        Me.dgvApplications.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvApplications.ShowEditingIcon = False
        Me.dgvApplications.Size = New System.Drawing.Size(580, 400)
        Me.dgvApplications.TabIndex = 63
        Me.dgvApplications.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAppIcon, Me.colAppName, Me.colAppCPU, Me.colAppProfile})
        Me.colAppName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'lbHelp
        '
        '
        '
        '
        Me.lbHelp.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lbHelp.Font = New System.Drawing.Font("Times New Roman", 9.949999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbHelp.ForeColor = System.Drawing.Color.Gray
        Me.lbHelp.Location = New System.Drawing.Point(25, 596)
        Me.lbHelp.Name = "lbHelp"
        Me.lbHelp.Size = New System.Drawing.Size(121, 23)
        Me.lbHelp.SuperTooltip = Me.stipProfile
        Me.lbHelp.TabIndex = 47
        Me.lbHelp.Text = "<a href=""http://www.energy-portal.example"">Help</a>"
        '
        'chkAlwaysOnTop
        '
        Me.chkAlwaysOnTop.Cursor = System.Windows.Forms.Cursors.Hand
        '
        '
        '
        Me.chkAlwaysOnTop.BackgroundStyle.Class = ""
        Me.chkAlwaysOnTop.Location = New System.Drawing.Point(310, 38)
        Me.chkAlwaysOnTop.Name = "chkAlwaysOnTop"
        Me.chkAlwaysOnTop.Size = New System.Drawing.Size(130, 22)
        Me.chkAlwaysOnTop.TabIndex = 40
        Me.chkAlwaysOnTop.Text = "AlwaysOnTop"
        '
        'sliderOpacity
        '
        '
        '
        '
        Me.sliderOpacity.BackgroundStyle.Class = ""
        Me.sliderOpacity.LabelVisible = DevComponents.DotNetBar.eSliderFormatLabelVisibility.OnlyWhenMouseOver
        Me.sliderOpacity.Location = New System.Drawing.Point(444, 38)
        Me.sliderOpacity.Minimum = 20
        Me.sliderOpacity.Name = "sliderOpacity"
        Me.sliderOpacity.Size = New System.Drawing.Size(132, 20)
        Me.sliderOpacity.TabIndex = 45
        Me.sliderOpacity.Value = 100
        '
        'numComputerConsumption
        '
        '
        '
        '
        Me.numComputerConsumption.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.numComputerConsumption.BorderWidth = 0
        Me.numComputerConsumption.ButtonFreeText.ShortcutKey = System.Windows.Forms.Keys.F2
        Me.numComputerConsumption.Location = New System.Drawing.Point(348, 578)
        Me.numComputerConsumption.MaxValue = 1000
        Me.numComputerConsumption.Name = "numComputerConsumption"
        Me.numComputerConsumption.ShowUpDown = True
        Me.numComputerConsumption.Size = New System.Drawing.Size(74, 22)
        Me.numComputerConsumption.TabIndex = 64
        Me.numComputerConsumption.Value = 25
        '
        'lbComputerConsumption
        '
        '
        '
        '
        Me.lbComputerConsumption.BackgroundStyle.Class = ""
        Me.lbComputerConsumption.Location = New System.Drawing.Point(179, 578)
        Me.lbComputerConsumption.Name = "lbComputerConsumption"
        Me.lbComputerConsumption.Size = New System.Drawing.Size(163, 22)
        Me.lbComputerConsumption.TabIndex = 65
        Me.lbComputerConsumption.Text = "Computer Consumption"
        '
        'lbWatt
        '
        '
        '
        '
        Me.lbWatt.BackgroundStyle.Class = ""
        Me.lbWatt.Location = New System.Drawing.Point(420, 578)
        Me.lbWatt.Name = "lbWatt"
        Me.lbWatt.Size = New System.Drawing.Size(33, 22)
        Me.lbWatt.TabIndex = 66
        Me.lbWatt.Text = "Watt"
        '
        'numMoneyPerKwh
        '
        Me.numMoneyPerKwh.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.numMoneyPerKwh.BorderWidth = 0
        Me.numMoneyPerKwh.ButtonFreeText.ShortcutKey = System.Windows.Forms.Keys.F2
        Me.numMoneyPerKwh.Increment = 1.0R
        Me.numMoneyPerKwh.IncrementPrecision = 2
        Me.numMoneyPerKwh.Location = New System.Drawing.Point(348, 601)
        Me.numMoneyPerKwh.Name = "numMoneyPerKwh"
        Me.numMoneyPerKwh.ShowUpDown = True
        Me.numMoneyPerKwh.Size = New System.Drawing.Size(74, 22)
        Me.numMoneyPerKwh.TabIndex = 66
        '
        'lbPriceForKwh
        '
        '
        '
        '
        Me.lbPriceForKwh.BackgroundStyle.Class = ""
        Me.lbPriceForKwh.Location = New System.Drawing.Point(179, 601)
        Me.lbPriceForKwh.Name = "lbPriceForKwh"
        Me.lbPriceForKwh.Size = New System.Drawing.Size(163, 22)
        Me.lbPriceForKwh.TabIndex = 67
        Me.lbPriceForKwh.Text = "Price for KWh"
        '
        'txtCurrencySymbol
        '
        '
        '
        '
        Me.txtCurrencySymbol.Border.Class = "TextBoxBorder"
        Me.txtCurrencySymbol.Location = New System.Drawing.Point(425, 601)
        Me.txtCurrencySymbol.Name = "txtCurrencySymbol"
        Me.txtCurrencySymbol.Size = New System.Drawing.Size(27, 22)
        Me.txtCurrencySymbol.TabIndex = 68
        '
        'lbSavingInfo
        '
        '
        '
        '
        Me.lbSavingInfo.BackgroundStyle.Class = ""
        Me.lbSavingInfo.ForeColor = System.Drawing.Color.Gray
        Me.lbSavingInfo.Location = New System.Drawing.Point(10, 462)
        Me.lbSavingInfo.Name = "lbSavingInfo"
        Me.lbSavingInfo.Size = New System.Drawing.Size(530, 22)
        Me.lbSavingInfo.TabIndex = 70
        Me.lbSavingInfo.Text = "<u>Power saving information</u>"
        '
        'dgvSavingInfo
        '
        Me.dgvSavingInfo.BackgroundColor = System.Drawing.Color.Gray
        Me.dgvSavingInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSavingInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.dgvSavingInfo.EnableHeadersVisualStyles = False
        Me.dgvSavingInfo.Enabled = False
        Me.dgvSavingInfo.GridColor = System.Drawing.Color.Black
        Me.dgvSavingInfo.Location = New System.Drawing.Point(10, 484)
        Me.dgvSavingInfo.Name = "dgvSavingInfo"
        Me.dgvSavingInfo.ReadOnly = True
        Me.dgvSavingInfo.ShowEditingIcon = False
        Me.dgvSavingInfo.Size = New System.Drawing.Size(530, 76)
        Me.dgvSavingInfo.TabIndex = 71
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'picLogo
        '
        Me.picLogo.BackColor = System.Drawing.Color.Transparent
        Me.picLogo.Location = New System.Drawing.Point(585, 562)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Padding = New System.Windows.Forms.Padding(2)
        Me.picLogo.Size = New System.Drawing.Size(8, 7)
        Me.picLogo.TabIndex = 49
        Me.picLogo.TabStop = False
        '
        'mnuToolsLockComputer
        '
        Me.mnuToolsLockComputer.Index = 2
        Me.mnuToolsLockComputer.Text = "Lock computer"
        '
        'btnCustomize2
        '
        Me.btnCustomize2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCustomize2.Location = New System.Drawing.Point(463, 417)
        Me.btnCustomize2.Name = "btnCustomize2"
        Me.btnCustomize2.Size = New System.Drawing.Size(74, 24)
        Me.btnCustomize2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCustomize2.SuperTooltip = Me.stipProfile
        Me.btnCustomize2.TabIndex = 61
        Me.btnCustomize2.Text = "Customize"
        '
        'btnCustomize3
        '
        Me.btnCustomize3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCustomize3.Location = New System.Drawing.Point(295, 417)
        Me.btnCustomize3.Name = "btnCustomize3"
        Me.btnCustomize3.Size = New System.Drawing.Size(74, 24)
        Me.btnCustomize3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCustomize3.SuperTooltip = Me.stipProfile
        Me.btnCustomize3.TabIndex = 62
        Me.btnCustomize3.Text = "Customize"
        '
        'btnChooseApplication
        '
        Me.btnChooseApplication.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChooseApplication.Location = New System.Drawing.Point(536, 458)
        Me.btnChooseApplication.Name = "btnChooseApplication"
        Me.btnChooseApplication.Size = New System.Drawing.Size(54, 24)
        Me.btnChooseApplication.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnChooseApplication.SuperTooltip = Me.stipProfile
        Me.btnChooseApplication.TabIndex = 72
        '
        'btnRemoveApplication
        '
        Me.btnRemoveApplication.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemoveApplication.Enabled = False
        Me.btnRemoveApplication.Location = New System.Drawing.Point(476, 458)
        Me.btnRemoveApplication.Name = "btnRemoveApplication"
        Me.btnRemoveApplication.Size = New System.Drawing.Size(54, 24)
        Me.btnRemoveApplication.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRemoveApplication.SuperTooltip = Me.stipProfile
        Me.btnRemoveApplication.TabIndex = 73
        '
        'btnWizard
        '
        Me.btnWizard.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnWizard.Location = New System.Drawing.Point(348, 534)
        Me.btnWizard.Name = "btnWizard"
        Me.btnWizard.Size = New System.Drawing.Size(132, 24)
        Me.btnWizard.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnWizard.SuperTooltip = Me.stipProfile
        Me.btnWizard.TabIndex = 75
        Me.btnWizard.Text = "Wizard"
        '
        'btnCheckForUpdates
        '
        Me.btnCheckForUpdates.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCheckForUpdates.Location = New System.Drawing.Point(204, 534)
        Me.btnCheckForUpdates.Name = "btnCheckForUpdates"
        Me.btnCheckForUpdates.Size = New System.Drawing.Size(132, 24)
        Me.btnCheckForUpdates.TabIndex = 77
        Me.btnCheckForUpdates.Text = "Update MireTec"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 12
        Me.mnuAbout.Text = "About"
        '
        'mnuDiv5
        '
        Me.mnuDiv5.Index = 0
        Me.mnuDiv5.Text = "-"
        '
        'wbMini
        '
        Me.wbMini.Location = New System.Drawing.Point(12, 562)
        Me.wbMini.Name = "wbMini"
        Me.wbMini.Size = New System.Drawing.Size(100, 87)
        Me.wbMini.TabIndex = 78
        Me.wbMini.Visible = False
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(601, 653)
        Me.ControlBox = False
        Me.Controls.Add(Me.wbMini)
        Me.Controls.Add(Me.btnEnterKey)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCheckForUpdates)
        Me.Controls.Add(Me.btnWizard)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.txtCurrencySymbol)
        Me.Controls.Add(Me.lbPriceForKwh)
        Me.Controls.Add(Me.numMoneyPerKwh)
        Me.Controls.Add(Me.lbWatt)
        Me.Controls.Add(Me.lbComputerConsumption)
        Me.Controls.Add(Me.numComputerConsumption)
        Me.Controls.Add(Me.dgvSavingInfo)
        Me.Controls.Add(Me.lbSavingInfo)
        Me.Controls.Add(Me.lbHelp)
        Me.Controls.Add(Me.btnRemoveApplication)
        Me.Controls.Add(Me.btnChooseApplication)
        Me.Controls.Add(Me.tabMain)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.tabMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        CType(Me.picStatistics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScheduler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel4.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        CType(Me.dgvApplications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numComputerConsumption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMoneyPerKwh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSavingInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TrayMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuShow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lbMireTecOnline As DevComponents.DotNetBar.Controls.ReflectionLabel
    Friend WithEvents btnEnterKey As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tabMain As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabStatistics As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabScheduler As DevComponents.DotNetBar.TabItem
    Friend WithEvents picStatistics As System.Windows.Forms.PictureBox
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents picScheduler As System.Windows.Forms.PictureBox
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabSettings As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabApplications As DevComponents.DotNetBar.TabItem
    Friend WithEvents lbProfileClr1 As System.Windows.Forms.Label
    Friend WithEvents lbProfile2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbProfileClr2 As System.Windows.Forms.Label
    Friend WithEvents lbProfile1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbProfile3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbProfileClr3 As System.Windows.Forms.Label
    Friend WithEvents mnuDiv2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsTurnOffMonitor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsSleep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsHibernate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDiv4 As System.Windows.Forms.MenuItem
    Friend WithEvents stipProfile As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents mnuDiv1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPause As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDiv3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmbLanguage As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lbLanguage As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkRunMinimized As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRunOnStartup As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkCloseToTray As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents dgvApplications As System.Windows.Forms.DataGridView
    Friend WithEvents lbHelp As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkAlwaysOnTop As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents sliderOpacity As DevComponents.DotNetBar.Controls.Slider
    Friend WithEvents numComputerConsumption As DevComponents.Editors.IntegerInput
    Friend WithEvents lbComputerConsumption As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbWatt As DevComponents.DotNetBar.LabelX
    Friend WithEvents numMoneyPerKwh As DevComponents.Editors.DoubleInput
    Friend WithEvents lbPriceForKwh As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtCurrencySymbol As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lbSavingInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents dgvSavingInfo As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAppIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colAppName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAppCPU As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAppProfile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents mnuToolsLockComputer As System.Windows.Forms.MenuItem
    Friend WithEvents btnCustomize2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCustomize3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnChooseApplication As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRemoveApplication As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnWizard As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCheckForUpdates As DevComponents.DotNetBar.ButtonX
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDiv5 As System.Windows.Forms.MenuItem
    Friend WithEvents wbMini As System.Windows.Forms.WebBrowser
End Class
End Namespace
