<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.taskbarMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FTMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.鼠标穿透ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.等比例缩小ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.一键透明度ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.不透明ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.一键随机轨迹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.一键静止ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.一键关闭ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.一键冻结ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.开机运行ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通知区图标ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.自定义ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.默认ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.打开图片ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.轨迹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.向右ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.向左ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.左右ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.向下ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.向上ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.上下ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.混合ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.顺时针ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.逆时针ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.反弹ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.矩阵ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.透明度ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.不透明ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_70 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_80 = New System.Windows.Forms.ToolStripMenuItem()
        Me.速度ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuoXiaoMenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuoXiaoMenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuoXiaoMenu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuoXiaoMenu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuoXiaoMenu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuoXiaoMenu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.原始大小ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.复制ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.静止ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.总是置顶ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.关闭ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.等比例缩小ToolStripMenuItem, Me.taskbarMenuItem, Me.FTMenuItem, Me.鼠标穿透ToolStripMenuItem, Me.一键透明度ToolStripMenuItem4, Me.ToolStripSeparator8, Me.一键随机轨迹ToolStripMenuItem, Me.一键静止ToolStripMenuItem, Me.一键关闭ToolStripMenuItem, Me.一键冻结ToolStripMenuItem, Me.ToolStripSeparator3, Me.打开图片ToolStripMenuItem, Me.ToolStripSeparator4, Me.开机运行ToolStripMenuItem, Me.通知区图标ToolStripMenuItem, Me.帮助ToolStripMenuItem, Me.ToolStripSeparator2, Me.退出ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowCheckMargin = True
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 358)
        '
        'taskbarMenuItem
        '
        Me.taskbarMenuItem.CheckOnClick = True
        Me.taskbarMenuItem.Name = "taskbarMenuItem"
        Me.taskbarMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.taskbarMenuItem.Text = "任务栏除外"
        '
        'FTMenuItem
        '
        Me.FTMenuItem.CheckOnClick = True
        Me.FTMenuItem.Name = "FTMenuItem"
        Me.FTMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FTMenuItem.Text = "反弹变速"
        '
        '鼠标穿透ToolStripMenuItem
        '
        Me.鼠标穿透ToolStripMenuItem.CheckOnClick = True
        Me.鼠标穿透ToolStripMenuItem.Name = "鼠标穿透ToolStripMenuItem"
        Me.鼠标穿透ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.鼠标穿透ToolStripMenuItem.Text = "鼠标穿透"
        '
        '等比例缩小ToolStripMenuItem
        '
        Me.等比例缩小ToolStripMenuItem.CheckOnClick = True
        Me.等比例缩小ToolStripMenuItem.Name = "等比例缩小ToolStripMenuItem"
        Me.等比例缩小ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.等比例缩小ToolStripMenuItem.Text = "等比例缩小"
        '
        '一键透明度ToolStripMenuItem4
        '
        Me.一键透明度ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.不透明ToolStripMenuItem1, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13})
        Me.一键透明度ToolStripMenuItem4.Name = "一键透明度ToolStripMenuItem4"
        Me.一键透明度ToolStripMenuItem4.Size = New System.Drawing.Size(180, 22)
        Me.一键透明度ToolStripMenuItem4.Text = "全局透明度"
        '
        '不透明ToolStripMenuItem1
        '
        Me.不透明ToolStripMenuItem1.Name = "不透明ToolStripMenuItem1"
        Me.不透明ToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.不透明ToolStripMenuItem1.Text = "不透明"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem6.Text = "90%"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem7.Text = "80%"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem8.Text = "70%"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem9.Text = "60%"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem10.Text = "50%"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem11.Text = "40%"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem12.Text = "30%"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem13.Text = "20%"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(177, 6)
        '
        '一键随机轨迹ToolStripMenuItem
        '
        Me.一键随机轨迹ToolStripMenuItem.Name = "一键随机轨迹ToolStripMenuItem"
        Me.一键随机轨迹ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.一键随机轨迹ToolStripMenuItem.Text = "一键轨迹"
        '
        '一键静止ToolStripMenuItem
        '
        Me.一键静止ToolStripMenuItem.Name = "一键静止ToolStripMenuItem"
        Me.一键静止ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.一键静止ToolStripMenuItem.Text = "一键静止"
        '
        '一键关闭ToolStripMenuItem
        '
        Me.一键关闭ToolStripMenuItem.Name = "一键关闭ToolStripMenuItem"
        Me.一键关闭ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.一键关闭ToolStripMenuItem.Text = "一键关闭"
        '
        '一键冻结ToolStripMenuItem
        '
        Me.一键冻结ToolStripMenuItem.Name = "一键冻结ToolStripMenuItem"
        Me.一键冻结ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.一键冻结ToolStripMenuItem.Text = "一键冻结"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(177, 6)
        '
        '开机运行ToolStripMenuItem
        '
        Me.开机运行ToolStripMenuItem.CheckOnClick = True
        Me.开机运行ToolStripMenuItem.Name = "开机运行ToolStripMenuItem"
        Me.开机运行ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.开机运行ToolStripMenuItem.Text = "开机自启动"
        '
        '通知区图标ToolStripMenuItem
        '
        Me.通知区图标ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.自定义ToolStripMenuItem1, Me.默认ToolStripMenuItem})
        Me.通知区图标ToolStripMenuItem.Name = "通知区图标ToolStripMenuItem"
        Me.通知区图标ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.通知区图标ToolStripMenuItem.Text = "通知区图标"
        Me.通知区图标ToolStripMenuItem.Visible = False
        '
        '自定义ToolStripMenuItem1
        '
        Me.自定义ToolStripMenuItem1.Name = "自定义ToolStripMenuItem1"
        Me.自定义ToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.自定义ToolStripMenuItem1.Text = "自定义"
        '
        '默认ToolStripMenuItem
        '
        Me.默认ToolStripMenuItem.Name = "默认ToolStripMenuItem"
        Me.默认ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.默认ToolStripMenuItem.Text = "默认图标"
        '
        '帮助ToolStripMenuItem
        '
        Me.帮助ToolStripMenuItem.Name = "帮助ToolStripMenuItem"
        Me.帮助ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.帮助ToolStripMenuItem.Text = "关于"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(177, 6)
        '
        '打开图片ToolStripMenuItem
        '
        Me.打开图片ToolStripMenuItem.Name = "打开图片ToolStripMenuItem"
        Me.打开图片ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.打开图片ToolStripMenuItem.Text = "打开"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(177, 6)
        '
        '退出ToolStripMenuItem
        '
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.退出ToolStripMenuItem.Text = "退出"
        '
        'PictureBox1
        '
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.轨迹ToolStripMenuItem, Me.透明度ToolStripMenuItem, Me.速度ToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripSeparator5, Me.复制ToolStripMenuItem, Me.静止ToolStripMenuItem, Me.总是置顶ToolStripMenuItem, Me.ToolStripSeparator1, Me.关闭ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(137, 192)
        '
        '轨迹ToolStripMenuItem
        '
        Me.轨迹ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.向右ToolStripMenuItem1, Me.向左ToolStripMenuItem1, Me.左右ToolStripMenuItem1, Me.向下ToolStripMenuItem1, Me.向上ToolStripMenuItem1, Me.上下ToolStripMenuItem1, Me.混合ToolStripMenuItem1, Me.顺时针ToolStripMenuItem1, Me.逆时针ToolStripMenuItem1, Me.反弹ToolStripMenuItem1, Me.矩阵ToolStripMenuItem1})
        Me.轨迹ToolStripMenuItem.Name = "轨迹ToolStripMenuItem"
        Me.轨迹ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.轨迹ToolStripMenuItem.Text = "轨迹"
        '
        '向右ToolStripMenuItem1
        '
        Me.向右ToolStripMenuItem1.Name = "向右ToolStripMenuItem1"
        Me.向右ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.向右ToolStripMenuItem1.Text = "向右"
        '
        '向左ToolStripMenuItem1
        '
        Me.向左ToolStripMenuItem1.Name = "向左ToolStripMenuItem1"
        Me.向左ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.向左ToolStripMenuItem1.Text = "向左"
        '
        '左右ToolStripMenuItem1
        '
        Me.左右ToolStripMenuItem1.Name = "左右ToolStripMenuItem1"
        Me.左右ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.左右ToolStripMenuItem1.Text = "左右"
        '
        '向下ToolStripMenuItem1
        '
        Me.向下ToolStripMenuItem1.Name = "向下ToolStripMenuItem1"
        Me.向下ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.向下ToolStripMenuItem1.Text = "向下"
        '
        '向上ToolStripMenuItem1
        '
        Me.向上ToolStripMenuItem1.Name = "向上ToolStripMenuItem1"
        Me.向上ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.向上ToolStripMenuItem1.Text = "向上"
        '
        '上下ToolStripMenuItem1
        '
        Me.上下ToolStripMenuItem1.Name = "上下ToolStripMenuItem1"
        Me.上下ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.上下ToolStripMenuItem1.Text = "上下"
        '
        '混合ToolStripMenuItem1
        '
        Me.混合ToolStripMenuItem1.Name = "混合ToolStripMenuItem1"
        Me.混合ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.混合ToolStripMenuItem1.Text = "混合"
        '
        '顺时针ToolStripMenuItem1
        '
        Me.顺时针ToolStripMenuItem1.Name = "顺时针ToolStripMenuItem1"
        Me.顺时针ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.顺时针ToolStripMenuItem1.Text = "顺时针"
        '
        '逆时针ToolStripMenuItem1
        '
        Me.逆时针ToolStripMenuItem1.Name = "逆时针ToolStripMenuItem1"
        Me.逆时针ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.逆时针ToolStripMenuItem1.Text = "逆时针"
        '
        '反弹ToolStripMenuItem1
        '
        Me.反弹ToolStripMenuItem1.Name = "反弹ToolStripMenuItem1"
        Me.反弹ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.反弹ToolStripMenuItem1.Text = "反弹"
        '
        '矩阵ToolStripMenuItem1
        '
        Me.矩阵ToolStripMenuItem1.Name = "矩阵ToolStripMenuItem1"
        Me.矩阵ToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.矩阵ToolStripMenuItem1.Text = "矩阵"
        '
        '透明度ToolStripMenuItem
        '
        Me.透明度ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.不透明ToolStripMenuItem, Me.ToolStripMenuItem_10, Me.ToolStripMenuItem_20, Me.ToolStripMenuItem_30, Me.ToolStripMenuItem_40, Me.ToolStripMenuItem_50, Me.ToolStripMenuItem_60, Me.ToolStripMenuItem_70, Me.ToolStripMenuItem_80})
        Me.透明度ToolStripMenuItem.Name = "透明度ToolStripMenuItem"
        Me.透明度ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.透明度ToolStripMenuItem.Text = "透明度"
        '
        '不透明ToolStripMenuItem
        '
        Me.不透明ToolStripMenuItem.Name = "不透明ToolStripMenuItem"
        Me.不透明ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.不透明ToolStripMenuItem.Text = "不透明"
        '
        'ToolStripMenuItem_10
        '
        Me.ToolStripMenuItem_10.Name = "ToolStripMenuItem_10"
        Me.ToolStripMenuItem_10.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem_10.Text = "90%"
        '
        'ToolStripMenuItem_20
        '
        Me.ToolStripMenuItem_20.Name = "ToolStripMenuItem_20"
        Me.ToolStripMenuItem_20.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem_20.Text = "80%"
        '
        'ToolStripMenuItem_30
        '
        Me.ToolStripMenuItem_30.Name = "ToolStripMenuItem_30"
        Me.ToolStripMenuItem_30.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem_30.Text = "70%"
        '
        'ToolStripMenuItem_40
        '
        Me.ToolStripMenuItem_40.Name = "ToolStripMenuItem_40"
        Me.ToolStripMenuItem_40.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem_40.Text = "60%"
        '
        'ToolStripMenuItem_50
        '
        Me.ToolStripMenuItem_50.Name = "ToolStripMenuItem_50"
        Me.ToolStripMenuItem_50.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem_50.Text = "50%"
        '
        'ToolStripMenuItem_60
        '
        Me.ToolStripMenuItem_60.Name = "ToolStripMenuItem_60"
        Me.ToolStripMenuItem_60.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem_60.Text = "40%"
        '
        'ToolStripMenuItem_70
        '
        Me.ToolStripMenuItem_70.Name = "ToolStripMenuItem_70"
        Me.ToolStripMenuItem_70.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem_70.Text = "30%"
        '
        'ToolStripMenuItem_80
        '
        Me.ToolStripMenuItem_80.Name = "ToolStripMenuItem_80"
        Me.ToolStripMenuItem_80.Size = New System.Drawing.Size(112, 22)
        Me.ToolStripMenuItem_80.Text = "20%"
        '
        '速度ToolStripMenuItem
        '
        Me.速度ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_1, Me.ToolStripMenuItem_2, Me.ToolStripMenuItem_3})
        Me.速度ToolStripMenuItem.Name = "速度ToolStripMenuItem"
        Me.速度ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.速度ToolStripMenuItem.Text = "速度"
        Me.速度ToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem_1
        '
        Me.ToolStripMenuItem_1.Name = "ToolStripMenuItem_1"
        Me.ToolStripMenuItem_1.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem_1.Text = "1"
        '
        'ToolStripMenuItem_2
        '
        Me.ToolStripMenuItem_2.Name = "ToolStripMenuItem_2"
        Me.ToolStripMenuItem_2.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem_2.Text = "2"
        '
        'ToolStripMenuItem_3
        '
        Me.ToolStripMenuItem_3.Name = "ToolStripMenuItem_3"
        Me.ToolStripMenuItem_3.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem_3.Text = "3"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SuoXiaoMenu1, Me.SuoXiaoMenu2, Me.SuoXiaoMenu3, Me.SuoXiaoMenu4, Me.SuoXiaoMenu5, Me.SuoXiaoMenu6, Me.原始大小ToolStripMenuItem})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem3.Text = "原大小缩小"
        '
        'SuoXiaoMenu1
        '
        Me.SuoXiaoMenu1.Name = "SuoXiaoMenu1"
        Me.SuoXiaoMenu1.Size = New System.Drawing.Size(124, 22)
        Me.SuoXiaoMenu1.Text = "10%"
        '
        'SuoXiaoMenu2
        '
        Me.SuoXiaoMenu2.Name = "SuoXiaoMenu2"
        Me.SuoXiaoMenu2.Size = New System.Drawing.Size(124, 22)
        Me.SuoXiaoMenu2.Text = "20%"
        '
        'SuoXiaoMenu3
        '
        Me.SuoXiaoMenu3.Name = "SuoXiaoMenu3"
        Me.SuoXiaoMenu3.Size = New System.Drawing.Size(124, 22)
        Me.SuoXiaoMenu3.Text = "30%"
        '
        'SuoXiaoMenu4
        '
        Me.SuoXiaoMenu4.Name = "SuoXiaoMenu4"
        Me.SuoXiaoMenu4.Size = New System.Drawing.Size(124, 22)
        Me.SuoXiaoMenu4.Text = "40%"
        '
        'SuoXiaoMenu5
        '
        Me.SuoXiaoMenu5.Name = "SuoXiaoMenu5"
        Me.SuoXiaoMenu5.Size = New System.Drawing.Size(124, 22)
        Me.SuoXiaoMenu5.Text = "50%"
        '
        'SuoXiaoMenu6
        '
        Me.SuoXiaoMenu6.Name = "SuoXiaoMenu6"
        Me.SuoXiaoMenu6.Size = New System.Drawing.Size(124, 22)
        Me.SuoXiaoMenu6.Text = "60%"
        '
        '原始大小ToolStripMenuItem
        '
        Me.原始大小ToolStripMenuItem.Name = "原始大小ToolStripMenuItem"
        Me.原始大小ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.原始大小ToolStripMenuItem.Text = "原始大小"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(133, 6)
        '
        '复制ToolStripMenuItem
        '
        Me.复制ToolStripMenuItem.Name = "复制ToolStripMenuItem"
        Me.复制ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.复制ToolStripMenuItem.Text = "复制"
        '
        '静止ToolStripMenuItem
        '
        Me.静止ToolStripMenuItem.Name = "静止ToolStripMenuItem"
        Me.静止ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.静止ToolStripMenuItem.Text = "静止"
        '
        '总是置顶ToolStripMenuItem
        '
        Me.总是置顶ToolStripMenuItem.CheckOnClick = True
        Me.总是置顶ToolStripMenuItem.Name = "总是置顶ToolStripMenuItem"
        Me.总是置顶ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.总是置顶ToolStripMenuItem.Text = "最前端显示"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(133, 6)
        '
        '关闭ToolStripMenuItem
        '
        Me.关闭ToolStripMenuItem.Name = "关闭ToolStripMenuItem"
        Me.关闭ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.关闭ToolStripMenuItem.Text = "关闭"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(120, 71)
        Me.Controls.Add(Me.PictureBox1)
        Me.Location = New System.Drawing.Point(-300, -350)
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "    "
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 打开图片ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 等比例缩小ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 一键静止ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 一键关闭ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 一键冻结ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 开机运行ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通知区图标ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 自定义ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 默认ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 轨迹ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 向右ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 向左ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 左右ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 向下ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 向上ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 上下ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 混合ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 顺时针ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 逆时针ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 反弹ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 矩阵ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 透明度ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 不透明ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_60 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_80 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 速度ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 总是置顶ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 静止ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 关闭ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 一键随机轨迹ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuoXiaoMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuoXiaoMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuoXiaoMenu3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuoXiaoMenu4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuoXiaoMenu5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 原始大小ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuoXiaoMenu6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 鼠标穿透ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 一键透明度ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 不透明ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 复制ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FTMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents taskbarMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
