<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MtSplitter1 = New MT.WindowsUI.MTSplitter()
        Me.DockPanel = New WeifenLuo.WinFormsUI.DockPanel()
        Me.trayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PanelLeft = New BSE.Windows.Forms.Panel()
        Me.XPanderPanelList1 = New BSE.Windows.Forms.XPanderPanelList()
        Me.XPanderPanelMe = New BSE.Windows.Forms.XPanderPanel()
        Me.XPanderPanel1 = New BSE.Windows.Forms.XPanderPanel()
        Me.XPanderPanel2 = New BSE.Windows.Forms.XPanderPanel()
        Me.ToolStripRoles = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RolesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeadshipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PassworToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FenShu = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TSProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripStatusLabelLink = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabelV = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.UpdateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SqlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DbbkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripHS = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DeptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBoxWF = New System.Windows.Forms.PictureBox()
        Me.TimerWF = New System.Windows.Forms.Timer(Me.components)
        Me.PopupNotifier2 = New PopupNotifier()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerApplyCount = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PopupNotifier1 = New PopupNotifier()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.UserApply1 = New iExcel.UserApply()
        Me.KehuData1 = New iExcel.KehuData()
        Me.UI_NEW_DIY1 = New iExcel.UI_NEW_DIY()
        Me.AutoUpdate1 = New iExcel.AutoUpdate(Me.components)
        Me.PanelLeft.SuspendLayout()
        Me.XPanderPanelList1.SuspendLayout()
        Me.XPanderPanelMe.SuspendLayout()
        Me.XPanderPanel1.SuspendLayout()
        Me.XPanderPanel2.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxWF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MtSplitter1
        '
        Me.MtSplitter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.MtSplitter1.Location = New System.Drawing.Point(238, 30)
        Me.MtSplitter1.Name = "MtSplitter1"
        Me.MtSplitter1.Size = New System.Drawing.Size(4, 427)
        Me.MtSplitter1.SplitterBorderColor = System.Drawing.Color.Transparent
        Me.MtSplitter1.SplitterDarkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MtSplitter1.SplitterLightColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MtSplitter1.SplitterPaintAngle = 90.0!
        Me.MtSplitter1.SplitterPointCount = 3
        Me.MtSplitter1.TabIndex = 31
        Me.MtSplitter1.TabStop = False
        Me.MtSplitter1.Visible = False
        '
        'DockPanel
        '
        Me.DockPanel.ActiveAutoHideContent = Nothing
        Me.DockPanel.BackColor = System.Drawing.SystemColors.Control
        Me.DockPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockPanel.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.DockPanel.Location = New System.Drawing.Point(242, 30)
        Me.DockPanel.Name = "DockPanel"
        Me.DockPanel.ShowDocumentIcon = True
        Me.DockPanel.Size = New System.Drawing.Size(600, 427)
        Me.DockPanel.TabIndex = 32
        '
        'trayIcon
        '
        Me.trayIcon.BalloonTipText = "iExcel2013"
        Me.trayIcon.Icon = CType(resources.GetObject("trayIcon.Icon"), System.Drawing.Icon)
        Me.trayIcon.Text = "iExcel2013"
        Me.trayIcon.Visible = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'PanelLeft
        '
        Me.PanelLeft.AssociatedSplitter = Nothing
        Me.PanelLeft.BackColor = System.Drawing.Color.Transparent
        Me.PanelLeft.CaptionFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.PanelLeft.CaptionHeight = 27
        Me.PanelLeft.Controls.Add(Me.XPanderPanelList1)
        Me.PanelLeft.CustomColors.BorderColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.PanelLeft.CustomColors.CaptionCloseIcon = System.Drawing.SystemColors.ControlText
        Me.PanelLeft.CustomColors.CaptionExpandIcon = System.Drawing.SystemColors.ControlText
        Me.PanelLeft.CustomColors.CaptionGradientBegin = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PanelLeft.CustomColors.CaptionGradientEnd = System.Drawing.SystemColors.ButtonFace
        Me.PanelLeft.CustomColors.CaptionGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.PanelLeft.CustomColors.CaptionSelectedGradientBegin = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelLeft.CustomColors.CaptionSelectedGradientEnd = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelLeft.CustomColors.CaptionText = System.Drawing.SystemColors.ControlText
        Me.PanelLeft.CustomColors.CollapsedCaptionText = System.Drawing.SystemColors.ControlText
        Me.PanelLeft.CustomColors.ContentGradientBegin = System.Drawing.SystemColors.ButtonFace
        Me.PanelLeft.CustomColors.ContentGradientEnd = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.PanelLeft.CustomColors.InnerBorderColor = System.Drawing.SystemColors.Window
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.PanelLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelLeft.Image = Nothing
        Me.PanelLeft.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.PanelLeft.Location = New System.Drawing.Point(0, 30)
        Me.PanelLeft.MinimumSize = New System.Drawing.Size(27, 27)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.PanelStyle = BSE.Windows.Forms.PanelStyle.Office2007
        Me.PanelLeft.ShowExpandIcon = True
        Me.PanelLeft.ShowTransparentBackground = False
        Me.PanelLeft.Size = New System.Drawing.Size(238, 427)
        Me.PanelLeft.TabIndex = 30
        Me.PanelLeft.Text = "管理中心"
        Me.PanelLeft.ToolTipTextCloseIcon = "close panel1"
        Me.PanelLeft.ToolTipTextExpandIconPanelCollapsed = "最大化"
        Me.PanelLeft.ToolTipTextExpandIconPanelExpanded = "最小化"
        Me.PanelLeft.Visible = False
        '
        'XPanderPanelList1
        '
        Me.XPanderPanelList1.CaptionStyle = BSE.Windows.Forms.CaptionStyle.Flat
        Me.XPanderPanelList1.Controls.Add(Me.XPanderPanelMe)
        Me.XPanderPanelList1.Controls.Add(Me.XPanderPanel1)
        Me.XPanderPanelList1.Controls.Add(Me.XPanderPanel2)
        Me.XPanderPanelList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XPanderPanelList1.GradientBackground = System.Drawing.Color.Empty
        Me.XPanderPanelList1.Location = New System.Drawing.Point(0, 28)
        Me.XPanderPanelList1.Name = "XPanderPanelList1"
        Me.XPanderPanelList1.PanelColors = Nothing
        Me.XPanderPanelList1.PanelStyle = BSE.Windows.Forms.PanelStyle.Office2007
        Me.XPanderPanelList1.Size = New System.Drawing.Size(238, 398)
        Me.XPanderPanelList1.TabIndex = 10
        Me.XPanderPanelList1.Text = "XPanderPanelList1"
        '
        'XPanderPanelMe
        '
        Me.XPanderPanelMe.CaptionFont = New System.Drawing.Font("微软雅黑", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XPanderPanelMe.Controls.Add(Me.UserApply1)
        Me.XPanderPanelMe.CustomColors.BackColor = System.Drawing.SystemColors.Control
        Me.XPanderPanelMe.CustomColors.BorderColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionCheckedGradientBegin = System.Drawing.Color.Empty
        Me.XPanderPanelMe.CustomColors.CaptionCheckedGradientEnd = System.Drawing.Color.Empty
        Me.XPanderPanelMe.CustomColors.CaptionCheckedGradientMiddle = System.Drawing.Color.Empty
        Me.XPanderPanelMe.CustomColors.CaptionCloseIcon = System.Drawing.SystemColors.ControlText
        Me.XPanderPanelMe.CustomColors.CaptionExpandIcon = System.Drawing.SystemColors.ControlText
        Me.XPanderPanelMe.CustomColors.CaptionGradientBegin = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionGradientEnd = System.Drawing.SystemColors.ButtonFace
        Me.XPanderPanelMe.CustomColors.CaptionGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionPressedGradientBegin = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionPressedGradientEnd = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionPressedGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionSelectedGradientBegin = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionSelectedGradientEnd = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionSelectedGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.CaptionSelectedText = System.Drawing.SystemColors.ControlText
        Me.XPanderPanelMe.CustomColors.CaptionText = System.Drawing.SystemColors.ControlText
        Me.XPanderPanelMe.CustomColors.FlatCaptionGradientBegin = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.FlatCaptionGradientEnd = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.XPanderPanelMe.CustomColors.InnerBorderColor = System.Drawing.SystemColors.Window
        Me.XPanderPanelMe.Expand = True
        Me.XPanderPanelMe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XPanderPanelMe.Image = CType(resources.GetObject("XPanderPanelMe.Image"), System.Drawing.Image)
        Me.XPanderPanelMe.Name = "XPanderPanelMe"
        Me.XPanderPanelMe.PanelStyle = BSE.Windows.Forms.PanelStyle.Office2007
        Me.XPanderPanelMe.Size = New System.Drawing.Size(238, 348)
        Me.XPanderPanelMe.TabIndex = 8
        Me.XPanderPanelMe.Text = "我的应用"
        Me.XPanderPanelMe.ToolTipTextCloseIcon = Nothing
        Me.XPanderPanelMe.ToolTipTextExpandIconPanelCollapsed = Nothing
        Me.XPanderPanelMe.ToolTipTextExpandIconPanelExpanded = Nothing
        '
        'XPanderPanel1
        '
        Me.XPanderPanel1.CaptionFont = New System.Drawing.Font("微软雅黑", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XPanderPanel1.Controls.Add(Me.KehuData1)
        Me.XPanderPanel1.CustomColors.BackColor = System.Drawing.SystemColors.Control
        Me.XPanderPanel1.CustomColors.BorderColor = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionCheckedGradientBegin = System.Drawing.Color.Empty
        Me.XPanderPanel1.CustomColors.CaptionCheckedGradientEnd = System.Drawing.Color.Empty
        Me.XPanderPanel1.CustomColors.CaptionCheckedGradientMiddle = System.Drawing.Color.Empty
        Me.XPanderPanel1.CustomColors.CaptionCloseIcon = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel1.CustomColors.CaptionExpandIcon = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel1.CustomColors.CaptionGradientBegin = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionGradientEnd = System.Drawing.SystemColors.ButtonFace
        Me.XPanderPanel1.CustomColors.CaptionGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionPressedGradientBegin = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionPressedGradientEnd = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionPressedGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionSelectedGradientBegin = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionSelectedGradientEnd = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionSelectedGradientMiddle = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPanderPanel1.CustomColors.CaptionSelectedText = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel1.CustomColors.CaptionText = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel1.CustomColors.FlatCaptionGradientBegin = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.XPanderPanel1.CustomColors.FlatCaptionGradientEnd = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.XPanderPanel1.CustomColors.InnerBorderColor = System.Drawing.SystemColors.Window
        Me.XPanderPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel1.Image = CType(resources.GetObject("XPanderPanel1.Image"), System.Drawing.Image)
        Me.XPanderPanel1.Name = "XPanderPanel1"
        Me.XPanderPanel1.PanelStyle = BSE.Windows.Forms.PanelStyle.Office2007
        Me.XPanderPanel1.Size = New System.Drawing.Size(238, 25)
        Me.XPanderPanel1.TabIndex = 16
        Me.XPanderPanel1.Text = "单据已收集数据"
        Me.XPanderPanel1.ToolTipTextCloseIcon = Nothing
        Me.XPanderPanel1.ToolTipTextExpandIconPanelCollapsed = Nothing
        Me.XPanderPanel1.ToolTipTextExpandIconPanelExpanded = Nothing
        '
        'XPanderPanel2
        '
        Me.XPanderPanel2.CaptionFont = New System.Drawing.Font("微软雅黑", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XPanderPanel2.Controls.Add(Me.UI_NEW_DIY1)
        Me.XPanderPanel2.CustomColors.BackColor = System.Drawing.SystemColors.Control
        Me.XPanderPanel2.CustomColors.BorderColor = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel2.CustomColors.CaptionCheckedGradientBegin = System.Drawing.Color.Empty
        Me.XPanderPanel2.CustomColors.CaptionCheckedGradientEnd = System.Drawing.Color.Empty
        Me.XPanderPanel2.CustomColors.CaptionCheckedGradientMiddle = System.Drawing.Color.Empty
        Me.XPanderPanel2.CustomColors.CaptionCloseIcon = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel2.CustomColors.CaptionExpandIcon = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel2.CustomColors.CaptionGradientBegin = System.Drawing.SystemColors.ButtonFace
        Me.XPanderPanel2.CustomColors.CaptionGradientEnd = System.Drawing.SystemColors.ButtonFace
        Me.XPanderPanel2.CustomColors.CaptionGradientMiddle = System.Drawing.SystemColors.ButtonFace
        Me.XPanderPanel2.CustomColors.CaptionPressedGradientBegin = System.Drawing.SystemColors.Highlight
        Me.XPanderPanel2.CustomColors.CaptionPressedGradientEnd = System.Drawing.SystemColors.Highlight
        Me.XPanderPanel2.CustomColors.CaptionPressedGradientMiddle = System.Drawing.SystemColors.Highlight
        Me.XPanderPanel2.CustomColors.CaptionSelectedGradientBegin = System.Drawing.SystemColors.Window
        Me.XPanderPanel2.CustomColors.CaptionSelectedGradientEnd = System.Drawing.SystemColors.Window
        Me.XPanderPanel2.CustomColors.CaptionSelectedGradientMiddle = System.Drawing.SystemColors.Window
        Me.XPanderPanel2.CustomColors.CaptionSelectedText = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel2.CustomColors.CaptionText = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel2.CustomColors.FlatCaptionGradientBegin = System.Drawing.SystemColors.ButtonFace
        Me.XPanderPanel2.CustomColors.FlatCaptionGradientEnd = System.Drawing.SystemColors.ButtonFace
        Me.XPanderPanel2.CustomColors.InnerBorderColor = System.Drawing.SystemColors.Window
        Me.XPanderPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XPanderPanel2.Image = CType(resources.GetObject("XPanderPanel2.Image"), System.Drawing.Image)
        Me.XPanderPanel2.Name = "XPanderPanel2"
        Me.XPanderPanel2.PanelStyle = BSE.Windows.Forms.PanelStyle.Office2007
        Me.XPanderPanel2.Size = New System.Drawing.Size(238, 25)
        Me.XPanderPanel2.TabIndex = 17
        Me.XPanderPanel2.Text = "自定义汇总数据"
        Me.XPanderPanel2.ToolTipTextCloseIcon = Nothing
        Me.XPanderPanel2.ToolTipTextExpandIconPanelCollapsed = Nothing
        Me.XPanderPanel2.ToolTipTextExpandIconPanelExpanded = Nothing
        '
        'ToolStripRoles
        '
        Me.ToolStripRoles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RolesToolStripMenuItem, Me.HeadshipToolStripMenuItem, Me.PassworToolStripMenuItem})
        Me.ToolStripRoles.Image = CType(resources.GetObject("ToolStripRoles.Image"), System.Drawing.Image)
        Me.ToolStripRoles.Name = "ToolStripRoles"
        Me.ToolStripRoles.Size = New System.Drawing.Size(85, 21)
        Me.ToolStripRoles.Tag = "3E6B635C596899C7"
        Me.ToolStripRoles.Text = "请您登录"
        '
        'RolesToolStripMenuItem
        '
        Me.RolesToolStripMenuItem.Name = "RolesToolStripMenuItem"
        Me.RolesToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.RolesToolStripMenuItem.Text = "我的角色"
        '
        'HeadshipToolStripMenuItem
        '
        Me.HeadshipToolStripMenuItem.Name = "HeadshipToolStripMenuItem"
        Me.HeadshipToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.HeadshipToolStripMenuItem.Text = "我的职务"
        '
        'PassworToolStripMenuItem
        '
        Me.PassworToolStripMenuItem.Name = "PassworToolStripMenuItem"
        Me.PassworToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PassworToolStripMenuItem.Text = "修改个人密码"
        '
        'FenShu
        '
        Me.FenShu.IsLink = True
        Me.FenShu.Name = "FenShu"
        Me.FenShu.Size = New System.Drawing.Size(12, 18)
        Me.FenShu.Tag = "60"
        Me.FenShu.Text = " "
        Me.FenShu.Visible = False
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(16, 18)
        Me.ToolStripStatusLabel4.Text = "  "
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Image = CType(resources.GetObject("ToolStripStatusLabel2.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(61, 21)
        Me.ToolStripStatusLabel2.Text = "协助"
        Me.ToolStripStatusLabel2.ToolTipText = "点击通过QQ在线交流  12345678"
        '
        'TSProgressBar
        '
        Me.TSProgressBar.Name = "TSProgressBar"
        Me.TSProgressBar.Size = New System.Drawing.Size(160, 17)
        Me.TSProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.TSProgressBar.Value = 60
        Me.TSProgressBar.Visible = False
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(432, 18)
        Me.ToolStripStatusLabel.Spring = True
        Me.ToolStripStatusLabel.Tag = "33E914E6AA4D5ABB84EE87BD0F87EEA2"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(69, 21)
        Me.ToolStripDropDownButton1.Text = "个性设置"
        Me.ToolStripDropDownButton1.Visible = False
        '
        'ToolStripStatusLabelLink
        '
        Me.ToolStripStatusLabelLink.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LinkToolStripMenuItem})
        Me.ToolStripStatusLabelLink.Name = "ToolStripStatusLabelLink"
        Me.ToolStripStatusLabelLink.Size = New System.Drawing.Size(37, 21)
        Me.ToolStripStatusLabelLink.Text = "    "
        Me.ToolStripStatusLabelLink.ToolTipText = "网络连接方式"
        Me.ToolStripStatusLabelLink.Visible = False
        '
        'LinkToolStripMenuItem
        '
        Me.LinkToolStripMenuItem.Name = "LinkToolStripMenuItem"
        Me.LinkToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.LinkToolStripMenuItem.Text = "当前连接地址"
        '
        'ToolStripStatusLabelV
        '
        Me.ToolStripStatusLabelV.ForeColor = System.Drawing.Color.Red
        Me.ToolStripStatusLabelV.Image = CType(resources.GetObject("ToolStripStatusLabelV.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabelV.Name = "ToolStripStatusLabelV"
        Me.ToolStripStatusLabelV.Size = New System.Drawing.Size(48, 18)
        Me.ToolStripStatusLabelV.Text = "2.21"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateToolStripMenuItem1, Me.SqlToolStripMenuItem, Me.DbbkToolStripMenuItem, Me.TestToolStripMenuItem1})
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(57, 21)
        Me.ToolStripStatusLabel5.Text = "试用版"
        Me.ToolStripStatusLabel5.Visible = False
        '
        'UpdateToolStripMenuItem1
        '
        Me.UpdateToolStripMenuItem1.Name = "UpdateToolStripMenuItem1"
        Me.UpdateToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.UpdateToolStripMenuItem1.Text = "软件升级"
        Me.UpdateToolStripMenuItem1.Visible = False
        '
        'SqlToolStripMenuItem
        '
        Me.SqlToolStripMenuItem.Name = "SqlToolStripMenuItem"
        Me.SqlToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.SqlToolStripMenuItem.Text = "执行Sql"
        Me.SqlToolStripMenuItem.Visible = False
        '
        'DbbkToolStripMenuItem
        '
        Me.DbbkToolStripMenuItem.Name = "DbbkToolStripMenuItem"
        Me.DbbkToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.DbbkToolStripMenuItem.Text = "数据库备份"
        Me.DbbkToolStripMenuItem.Visible = False
        '
        'TestToolStripMenuItem1
        '
        Me.TestToolStripMenuItem1.Name = "TestToolStripMenuItem1"
        Me.TestToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.TestToolStripMenuItem1.Text = "test"
        Me.TestToolStripMenuItem1.Visible = False
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripRoles, Me.FenShu, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel2, Me.TSProgressBar, Me.ToolStripStatusLabel, Me.ToolStripDropDownButton1, Me.ToolStripStatusLabelLink, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabelV, Me.ToolStripDropDownButton2, Me.ToolStripSplitButton1})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 434)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.StatusStrip.Size = New System.Drawing.Size(842, 23)
        Me.StatusStrip.TabIndex = 29
        Me.StatusStrip.Tag = "1"
        Me.StatusStrip.Text = "StatusStrip"
        Me.StatusStrip.Visible = False
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(97, 21)
        Me.ToolStripDropDownButton2.Text = "检查新版本"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(88, 21)
        Me.ToolStripSplitButton1.Tag = "LICENSE_KEY_PLACEHOLDER"
        Me.ToolStripSplitButton1.Text = "在线激活"
        '
        'ToolStrip
        '
        Me.ToolStrip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.NewToolStripButton, Me.ToolStripButton1, Me.ToolStripButton2, Me.HelpToolStripButton, Me.ToolStripButton4, Me.ToolStripHS})
        Me.ToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip.Location = New System.Drawing.Point(699, 3)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(141, 24)
        Me.ToolStrip.TabIndex = 21
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(48, 21)
        Me.ToolStripButton3.Text = "开始页"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NewToolStripButton.ForeColor = System.Drawing.Color.White
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(44, 21)
        Me.NewToolStripButton.Text = " 注销 "
        Me.NewToolStripButton.ToolTipText = " 注销 "
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(60, 21)
        Me.ToolStripButton1.Text = "切换用户"
        Me.ToolStripButton1.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(48, 21)
        Me.ToolStripButton2.Text = "最小化"
        Me.ToolStripButton2.ToolTipText = "最小化之后可以通过右下角的图标双击打开，如果有新的任务会自动显示提示"
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.HelpToolStripButton.ForeColor = System.Drawing.Color.White
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(44, 21)
        Me.HelpToolStripButton.Text = " 关于 "
        Me.HelpToolStripButton.Visible = False
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton4.Text = "mini界面 测试"
        Me.ToolStripButton4.Visible = False
        '
        'ToolStripHS
        '
        Me.ToolStripHS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripHS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeptToolStripMenuItem, Me.HsToolStripMenuItem, Me.RoleToolStripMenuItem, Me.UserToolStripMenuItem})
        Me.ToolStripHS.Image = CType(resources.GetObject("ToolStripHS.Image"), System.Drawing.Image)
        Me.ToolStripHS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripHS.Name = "ToolStripHS"
        Me.ToolStripHS.Size = New System.Drawing.Size(69, 21)
        Me.ToolStripHS.Text = "基础数据"
        Me.ToolStripHS.Visible = False
        '
        'DeptToolStripMenuItem
        '
        Me.DeptToolStripMenuItem.Name = "DeptToolStripMenuItem"
        Me.DeptToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeptToolStripMenuItem.Text = "部门管理"
        '
        'HsToolStripMenuItem
        '
        Me.HsToolStripMenuItem.Name = "HsToolStripMenuItem"
        Me.HsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HsToolStripMenuItem.Text = "职位管理"
        '
        'RoleToolStripMenuItem
        '
        Me.RoleToolStripMenuItem.Name = "RoleToolStripMenuItem"
        Me.RoleToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RoleToolStripMenuItem.Text = "角色管理"
        '
        'UserToolStripMenuItem
        '
        Me.UserToolStripMenuItem.Name = "UserToolStripMenuItem"
        Me.UserToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UserToolStripMenuItem.Text = "用户管理"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(9, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(203, 23)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 23
        Me.PictureBox3.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.PictureBoxWF)
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.ToolStrip)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(842, 30)
        Me.Panel1.TabIndex = 28
        Me.Panel1.Visible = False
        '
        'PictureBoxWF
        '
        Me.PictureBoxWF.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxWF.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBoxWF.Image = CType(resources.GetObject("PictureBoxWF.Image"), System.Drawing.Image)
        Me.PictureBoxWF.Location = New System.Drawing.Point(230, 7)
        Me.PictureBoxWF.Name = "PictureBoxWF"
        Me.PictureBoxWF.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxWF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxWF.TabIndex = 52
        Me.PictureBoxWF.TabStop = False
        Me.PictureBoxWF.Visible = False
        '
        'TimerWF
        '
        Me.TimerWF.Interval = 1000
        '
        'PopupNotifier2
        '
        Me.PopupNotifier2.BodyColor = System.Drawing.Color.LightCyan
        Me.PopupNotifier2.BorderColor = System.Drawing.Color.Navy
        Me.PopupNotifier2.ButtonHoverColor = System.Drawing.Color.LimeGreen
        Me.PopupNotifier2.ContentColor = System.Drawing.Color.DarkCyan
        Me.PopupNotifier2.ContentFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PopupNotifier2.ContentText = "You've got mail... (I always wanted to say that !)"
        Me.PopupNotifier2.HeaderColor = System.Drawing.Color.LimeGreen
        Me.PopupNotifier2.Image = Nothing
        Me.PopupNotifier2.ImagePosition = New System.Drawing.Point(16, 16)
        Me.PopupNotifier2.ImageSize = New System.Drawing.Size(48, 48)
        Me.PopupNotifier2.LinkHoverColor = System.Drawing.Color.Black
        Me.PopupNotifier2.OptionsMenu = Me.ContextMenuStrip1
        Me.PopupNotifier2.Size = New System.Drawing.Size(200, 100)
        Me.PopupNotifier2.Tag = Nothing
        Me.PopupNotifier2.TextPadding = New System.Windows.Forms.Padding(5)
        Me.PopupNotifier2.TitleColor = System.Drawing.Color.DarkOrange
        Me.PopupNotifier2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PopupNotifier2.TitleText = "Office 2003 anyone ?"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.UpdateToolStripMenuItem.Text = "更新"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "00990.ico")
        '
        'TimerApplyCount
        '
        Me.TimerApplyCount.Interval = 1000
        '
        'PopupNotifier1
        '
        Me.PopupNotifier1.BodyColor = System.Drawing.Color.LightCyan
        Me.PopupNotifier1.BorderColor = System.Drawing.Color.Navy
        Me.PopupNotifier1.ButtonHoverColor = System.Drawing.Color.Orange
        Me.PopupNotifier1.ContentColor = System.Drawing.Color.SteelBlue
        Me.PopupNotifier1.ContentFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PopupNotifier1.ContentText = "You've got mail... (I always wanted to say that !)"
        Me.PopupNotifier1.HeaderColor = System.Drawing.Color.Orange
        Me.PopupNotifier1.Image = Nothing
        Me.PopupNotifier1.ImagePosition = New System.Drawing.Point(16, 16)
        Me.PopupNotifier1.ImageSize = New System.Drawing.Size(48, 48)
        Me.PopupNotifier1.LinkHoverColor = System.Drawing.Color.Black
        Me.PopupNotifier1.OptionsMenu = Me.ContextMenuStrip1
        Me.PopupNotifier1.Size = New System.Drawing.Size(300, 100)
        Me.PopupNotifier1.Tag = Nothing
        Me.PopupNotifier1.TextPadding = New System.Windows.Forms.Padding(5)
        Me.PopupNotifier1.TitleColor = System.Drawing.Color.DarkOrange
        Me.PopupNotifier1.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PopupNotifier1.TitleText = "Office 2003 anyone ?"
        '
        'Timer2
        '
        Me.Timer2.Interval = 60000
        '
        'Timer3
        '
        Me.Timer3.Interval = 3000
        '
        'UserApply1
        '
        Me.UserApply1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserApply1.Location = New System.Drawing.Point(1, 25)
        Me.UserApply1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UserApply1.Name = "UserApply1"
        Me.UserApply1.Size = New System.Drawing.Size(236, 323)
        Me.UserApply1.TabIndex = 0
        '
        'KehuData1
        '
        Me.KehuData1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KehuData1.Location = New System.Drawing.Point(1, 25)
        Me.KehuData1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.KehuData1.mQuery = ""
        Me.KehuData1.mType = ""
        Me.KehuData1.Name = "KehuData1"
        Me.KehuData1.Size = New System.Drawing.Size(236, 0)
        Me.KehuData1.TabIndex = 0
        '
        'UI_NEW_DIY1
        '
        Me.UI_NEW_DIY1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UI_NEW_DIY1.Location = New System.Drawing.Point(1, 25)
        Me.UI_NEW_DIY1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UI_NEW_DIY1.mQuery = ""
        Me.UI_NEW_DIY1.mType = ""
        Me.UI_NEW_DIY1.Name = "UI_NEW_DIY1"
        Me.UI_NEW_DIY1.Size = New System.Drawing.Size(236, 0)
        Me.UI_NEW_DIY1.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(842, 457)
        Me.Controls.Add(Me.DockPanel)
        Me.Controls.Add(Me.MtSplitter1)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.Text = "iExcel2013"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelLeft.ResumeLayout(False)
        Me.XPanderPanelList1.ResumeLayout(False)
        Me.XPanderPanelMe.ResumeLayout(False)
        Me.XPanderPanel1.ResumeLayout(False)
        Me.XPanderPanel2.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBoxWF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MtSplitter1 As MT.WindowsUI.MTSplitter
    Friend WithEvents DockPanel As WeifenLuo.WinFormsUI.DockPanel
    Friend WithEvents trayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PanelLeft As BSE.Windows.Forms.Panel

    Private WithEvents XPanderPanelList1 As BSE.Windows.Forms.XPanderPanelList
    Friend WithEvents XPanderPanelMe As BSE.Windows.Forms.XPanderPanel
    Friend WithEvents XPanderPanel1 As BSE.Windows.Forms.XPanderPanel
    Friend WithEvents XPanderPanel2 As BSE.Windows.Forms.XPanderPanel
    Friend WithEvents ToolStripRoles As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents RolesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeadshipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PassworToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FenShu As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TSProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripStatusLabelLink As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents LinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabelV As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents UpdateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SqlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DbbkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripHS As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DeptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents RoleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxWF As System.Windows.Forms.PictureBox
    Friend WithEvents TimerWF As System.Windows.Forms.Timer
    Public WithEvents PopupNotifier2 As PopupNotifier
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TimerApplyCount As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents PopupNotifier1 As PopupNotifier
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents UserApply1 As iExcel.UserApply
    Friend WithEvents KehuData1 As iExcel.KehuData
    Friend WithEvents UI_NEW_DIY1 As iExcel.UI_NEW_DIY
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AutoUpdate1 As iExcel.AutoUpdate

End Class
