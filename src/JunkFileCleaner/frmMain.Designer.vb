Namespace JunkFileCleaner
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.btiScan = New DevComponents.DotNetBar.ButtonItem()
        Me.btiSelectAll = New DevComponents.DotNetBar.ButtonItem()
        Me.btiDeselectAll = New DevComponents.DotNetBar.ButtonItem()
        Me.btiDelete = New DevComponents.DotNetBar.ButtonItem()
        Me.btiProperties = New DevComponents.DotNetBar.ButtonItem()
        Me.btiGotoFolder = New DevComponents.DotNetBar.ButtonItem()
        Me.btiOptions = New DevComponents.DotNetBar.ButtonItem()
        Me.btiToSkipFolder = New DevComponents.DotNetBar.ButtonItem()
        Me.btiExit = New DevComponents.DotNetBar.ButtonItem()
        Me.BarStatus = New DevComponents.DotNetBar.Bar()
        Me.panFind = New System.Windows.Forms.Panel()
        Me.PBFind = New System.Windows.Forms.PictureBox()
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.lblFound = New System.Windows.Forms.Label()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.ilDrive = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.livDrive = New System.Windows.Forms.ListView()
        Me.CHDirveName = New System.Windows.Forms.ColumnHeader()
        Me.CHVolumeLabel = New System.Windows.Forms.ColumnHeader()
        Me.CHDriveType = New System.Windows.Forms.ColumnHeader()
        Me.CHFileType = New System.Windows.Forms.ColumnHeader()
        Me.CHFreeTotal = New System.Windows.Forms.ColumnHeader()
        Me.CHFreePer = New System.Windows.Forms.ColumnHeader()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.MicroChart1 = New DevComponents.DotNetBar.MicroChart()
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.livScanFile = New System.Windows.Forms.ListView()
        Me.CHScanFile = New System.Windows.Forms.ColumnHeader()
        Me.CHScanType = New System.Windows.Forms.ColumnHeader()
        Me.liStatus = New DevComponents.DotNetBar.LabelItem()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BarStatus.SuspendLayout()
        Me.panFind.SuspendLayout()
        CType(Me.PBFind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bar1
        '
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btiScan, Me.btiSelectAll, Me.btiDeselectAll, Me.btiDelete, Me.btiProperties, Me.btiGotoFolder, Me.btiOptions, Me.btiToSkipFolder, Me.btiExit})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(854, 33)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 0
        Me.Bar1.TabStop = False
        '
        'btiScan
        '
        Me.btiScan.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiScan.Image = CType(resources.GetObject("btiScan.Image"), System.Drawing.Image)
        Me.btiScan.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiScan.Name = "btiScan"
        Me.btiScan.Text = "Сканировать"
        '
        'btiSelectAll
        '
        Me.btiSelectAll.BeginGroup = True
        Me.btiSelectAll.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiSelectAll.Image = CType(resources.GetObject("btiSelectAll.Image"), System.Drawing.Image)
        Me.btiSelectAll.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiSelectAll.Name = "btiSelectAll"
        Me.btiSelectAll.Text = "Выбрать все"
        '
        'btiDeselectAll
        '
        Me.btiDeselectAll.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiDeselectAll.Image = CType(resources.GetObject("btiDeselectAll.Image"), System.Drawing.Image)
        Me.btiDeselectAll.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiDeselectAll.Name = "btiDeselectAll"
        Me.btiDeselectAll.Text = "Отменить выбор"
        '
        'btiDelete
        '
        Me.btiDelete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiDelete.Image = CType(resources.GetObject("btiDelete.Image"), System.Drawing.Image)
        Me.btiDelete.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiDelete.Name = "btiDelete"
        Me.btiDelete.Text = "Удалить"
        '
        'btiProperties
        '
        Me.btiProperties.BeginGroup = True
        Me.btiProperties.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiProperties.Image = CType(resources.GetObject("btiProperties.Image"), System.Drawing.Image)
        Me.btiProperties.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiProperties.Name = "btiProperties"
        Me.btiProperties.Text = "Свойства"
        '
        'btiGotoFolder
        '
        Me.btiGotoFolder.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiGotoFolder.Image = CType(resources.GetObject("btiGotoFolder.Image"), System.Drawing.Image)
        Me.btiGotoFolder.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiGotoFolder.Name = "btiGotoFolder"
        Me.btiGotoFolder.Text = "В папку"
        '
        'btiOptions
        '
        Me.btiOptions.BeginGroup = True
        Me.btiOptions.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiOptions.Image = CType(resources.GetObject("btiOptions.Image"), System.Drawing.Image)
        Me.btiOptions.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiOptions.Name = "btiOptions"
        Me.btiOptions.Text = "Опции"
        '
        'btiToSkipFolder
        '
        Me.btiToSkipFolder.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiToSkipFolder.Image = CType(resources.GetObject("btiToSkipFolder.Image"), System.Drawing.Image)
        Me.btiToSkipFolder.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiToSkipFolder.Name = "btiToSkipFolder"
        Me.btiToSkipFolder.Text = "Папка" & vbCrLf & "пропуска"
        Me.btiToSkipFolder.Tooltip = "Выбранную папку не сканировать снова."
        '
        'btiExit
        '
        Me.btiExit.BeginGroup = True
        Me.btiExit.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btiExit.Image = CType(resources.GetObject("btiExit.Image"), System.Drawing.Image)
        Me.btiExit.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.btiExit.Name = "btiExit"
        Me.btiExit.Text = "Выход"
        '
        'BarStatus
        '
        Me.BarStatus.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.BarStatus.Controls.Add(Me.panFind)
        Me.BarStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BarStatus.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BarStatus.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.liStatus, Me.ControlContainerItem1})
        Me.BarStatus.Location = New System.Drawing.Point(0, 547)
        Me.BarStatus.Name = "BarStatus"
        Me.BarStatus.Size = New System.Drawing.Size(854, 29)
        Me.BarStatus.Stretch = True
        Me.BarStatus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.BarStatus.TabIndex = 1
        Me.BarStatus.TabStop = False
        '
        'panFind
        '
        Me.panFind.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.panFind.BackColor = System.Drawing.Color.Transparent
        Me.panFind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFind.Controls.Add(Me.PBFind)
        Me.panFind.Controls.Add(Me.txtFind)
        Me.panFind.Controls.Add(Me.lblFound)
        Me.panFind.Location = New System.Drawing.Point(706, 2)
        Me.panFind.Name = "panFind"
        Me.panFind.Size = New System.Drawing.Size(145, 24)
        Me.panFind.TabIndex = 1
        '
        'PBFind
        '
        Me.PBFind.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBFind.Enabled = False
        Me.PBFind.Image = CType(resources.GetObject("PBFind.Image"), System.Drawing.Image)
        Me.PBFind.Location = New System.Drawing.Point(2, 1)
        Me.PBFind.Name = "PBFind"
        Me.PBFind.Size = New System.Drawing.Size(19, 19)
        Me.PBFind.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBFind.TabIndex = 44
        Me.PBFind.TabStop = False
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(23, -1)
        Me.txtFind.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(83, 24)
        Me.txtFind.TabIndex = 1
        '
        'lblFound
        '
        Me.lblFound.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFound.ForeColor = System.Drawing.Color.DarkRed
        Me.lblFound.Location = New System.Drawing.Point(109, 0)
        Me.lblFound.Name = "lblFound"
        Me.lblFound.Size = New System.Drawing.Size(33, 20)
        Me.lblFound.TabIndex = 1
        Me.lblFound.Text = "0"
        Me.lblFound.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Control = Me.panFind
        Me.ControlContainerItem1.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'ilDrive
        '
        Me.ilDrive.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilDrive.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilDrive.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.livDrive)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(854, 132)
        Me.Panel1.TabIndex = 3
        '
        'livDrive
        '
        Me.livDrive.CheckBoxes = True
        Me.livDrive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHDirveName, Me.CHVolumeLabel, Me.CHDriveType, Me.CHFileType, Me.CHFreeTotal, Me.CHFreePer})
        Me.livDrive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livDrive.FullRowSelect = True
        Me.livDrive.Location = New System.Drawing.Point(0, 0)
        Me.livDrive.Name = "livDrive"
        Me.livDrive.Size = New System.Drawing.Size(721, 132)
        Me.livDrive.SmallImageList = Me.ilDrive
        Me.livDrive.TabIndex = 7
        Me.livDrive.UseCompatibleStateImageBehavior = False
        Me.livDrive.View = System.Windows.Forms.View.Details
        '
        'CHDirveName
        '
        Me.CHDirveName.Tag = "CHDirveName"
        Me.CHDirveName.Text = "Имя"
        Me.CHDirveName.Width = 100
        '
        'CHVolumeLabel
        '
        Me.CHVolumeLabel.Tag = "CHVolumeLabel"
        Me.CHVolumeLabel.Text = "Метка тома"
        Me.CHVolumeLabel.Width = 150
        '
        'CHDriveType
        '
        Me.CHDriveType.Tag = "CHDriveType"
        Me.CHDriveType.Text = "Тип"
        Me.CHDriveType.Width = 100
        '
        'CHFileType
        '
        Me.CHFileType.Tag = "CHFileType"
        Me.CHFileType.Text = "Файловая система"
        Me.CHFileType.Width = 100
        '
        'CHFreeTotal
        '
        Me.CHFreeTotal.Tag = "CHFreeTotal"
        Me.CHFreeTotal.Text = "Свободно / Всего"
        Me.CHFreeTotal.Width = 137
        '
        'CHFreePer
        '
        Me.CHFreePer.Tag = "CHFreePer"
        Me.CHFreePer.Text = "% свободно"
        Me.CHFreePer.Width = 80
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.Controls.Add(Me.MicroChart1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(721, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(133, 132)
        Me.Panel2.TabIndex = 6
        '
        'MicroChart1
        '
        Me.MicroChart1.AreaChartStyle.AreaColor = System.Drawing.Color.FromArgb(255, 128, 128)
        Me.MicroChart1.AreaChartStyle.FirstPointColor = System.Drawing.Color.Yellow
        Me.MicroChart1.BackgroundStyle.Class = ""
        Me.MicroChart1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MicroChart1.BarChartStyle.MinBarSize = 6
        Me.MicroChart1.ChartType = DevComponents.DotNetBar.eMicroChartType.Pie
        Me.MicroChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MicroChart1.Location = New System.Drawing.Point(0, 0)
        Me.MicroChart1.Name = "MicroChart1"
        Me.MicroChart1.PieChartStyle.SliceOutlineColor = System.Drawing.Color.Gainsboro
        Me.MicroChart1.PlotChartStyle.ZeroLineColor = System.Drawing.Color.Black
        Me.MicroChart1.Size = New System.Drawing.Size(133, 132)
        Me.MicroChart1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.MicroChart1.TabIndex = 30
        Me.MicroChart1.Text = "MicroChart3"
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(101, 147, 207)
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(101, 147, 207)
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(227, 239, 255)
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(252, 151, 61)
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(255, 184, 94)
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(101, 147, 207)
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(101, 147, 207)
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(227, 239, 255)
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(0, 165)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(854, 3)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 4
        Me.ExpandableSplitter1.TabStop = False
        '
        'livScanFile
        '
        Me.livScanFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.livScanFile.CheckBoxes = True
        Me.livScanFile.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHScanFile, Me.CHScanType})
        Me.livScanFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livScanFile.FullRowSelect = True
        Me.livScanFile.Location = New System.Drawing.Point(0, 168)
        Me.livScanFile.MultiSelect = False
        Me.livScanFile.Name = "livScanFile"
        Me.livScanFile.Size = New System.Drawing.Size(854, 379)
        Me.livScanFile.TabIndex = 10
        Me.livScanFile.UseCompatibleStateImageBehavior = False
        Me.livScanFile.View = System.Windows.Forms.View.Details
        '
        'CHScanFile
        '
        Me.CHScanFile.Tag = "CHScanFile"
        Me.CHScanFile.Text = "Файл"
        Me.CHScanFile.Width = 638
        '
        'CHScanType
        '
        Me.CHScanType.Tag = "CHScanType"
        Me.CHScanType.Text = "Тип"
        Me.CHScanType.Width = 168
        '
        'liStatus
        '
        Me.liStatus.BorderSide = DevComponents.DotNetBar.eBorderSide.None
        Me.liStatus.Name = "liStatus"
        Me.liStatus.Stretch = True
        Me.liStatus.Width = 700
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(854, 576)
        Me.Controls.Add(Me.livScanFile)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BarStatus)
        Me.Controls.Add(Me.Bar1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "frmMain"
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BarStatus.ResumeLayout(False)
        Me.panFind.ResumeLayout(False)
        Me.panFind.PerformLayout()
        CType(Me.PBFind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        resources.ApplyResources(Me, "$this")
    End Sub

    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents btiScan As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiSelectAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiDeselectAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiDelete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiProperties As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiGotoFolder As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiOptions As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btiExit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents BarStatus As DevComponents.DotNetBar.Bar
    Friend WithEvents ilDrive As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents livDrive As System.Windows.Forms.ListView
    Friend WithEvents CHDirveName As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHVolumeLabel As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHDriveType As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHFileType As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHFreeTotal As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHFreePer As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents livScanFile As System.Windows.Forms.ListView
    Friend WithEvents CHScanFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHScanType As System.Windows.Forms.ColumnHeader
    Friend WithEvents btiToSkipFolder As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MicroChart1 As DevComponents.DotNetBar.MicroChart
    Friend WithEvents panFind As System.Windows.Forms.Panel
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents lblFound As System.Windows.Forms.Label
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents PBFind As System.Windows.Forms.PictureBox
    Friend WithEvents liStatus As DevComponents.DotNetBar.LabelItem
End Class
End Namespace
