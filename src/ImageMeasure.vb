Partial Public Class ImageMeasure
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImageMeasure))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelFileName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MsgText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelY = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelX = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.OpenTool = New System.Windows.Forms.ToolStripButton()
        Me.SaveAsTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ScaleSelect = New System.Windows.Forms.ToolStripComboBox()
        Me.スケールの調整ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TurnLeft = New System.Windows.Forms.ToolStripButton()
        Me.TurnRight = New System.Windows.Forms.ToolStripButton()
        Me.AngleAdust = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomP = New System.Windows.Forms.ToolStripButton()
        Me.ZoomN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.BackColorChange = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BackColorWhite = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackColorBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorSet = New System.Windows.Forms.ToolStripDropDownButton()
        Me.LineWhite = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineYello = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.CharacterColorSet = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CharacterWhite = New System.Windows.Forms.ToolStripMenuItem()
        Me.CharacterYello = New System.Windows.Forms.ToolStripMenuItem()
        Me.CharacterRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.CharacterBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.CharacterBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.Unit = New System.Windows.Forms.ToolStripComboBox()
        Me.MeasureX = New System.Windows.Forms.ToolStripButton()
        Me.MeasureY = New System.Windows.Forms.ToolStripButton()
        Me.MeasureS = New System.Windows.Forms.ToolStripButton()
        Me.MeasureA = New System.Windows.Forms.ToolStripButton()
        Me.MeasureR = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.UNDO = New System.Windows.Forms.ToolStripButton()
        Me.MeasureClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClipCopy = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPrintSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.スケールToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.スケールの選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.マイクロスコープ1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.マイクロスコープ2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.スキャナーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.スケールの調整ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像の回転RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像の右回転ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像の左回転ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像を水平に回転ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像の拡大ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像の縮小ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Measure = New System.Windows.Forms.ToolStripMenuItem()
        Me.水平方向の計測ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.垂直方向の計測ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.斜面の測定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.角度の測定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.点による円弧の測定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.計測の消去ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PN1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Pen = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PN1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoScroll = True
        Me.ContentPanel.Size = New System.Drawing.Size(927, 618)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.LabelFileName, Me.ToolStripStatusLabel2, Me.MsgText, Me.ToolStripStatusLabelY, Me.ToolStripStatusLabelX})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 434)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(873, 23)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(76, 18)
        Me.ToolStripStatusLabel1.Text = " ファイル名 "
        '
        'LabelFileName
        '
        Me.LabelFileName.AutoSize = False
        Me.LabelFileName.BackColor = System.Drawing.Color.White
        Me.LabelFileName.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LabelFileName.Name = "LabelFileName"
        Me.LabelFileName.Size = New System.Drawing.Size(200, 18)
        Me.LabelFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(60, 18)
        Me.ToolStripStatusLabel2.Text = "   ガイド "
        '
        'MsgText
        '
        Me.MsgText.AutoSize = False
        Me.MsgText.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.MsgText.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.MsgText.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MsgText.ForeColor = System.Drawing.Color.Red
        Me.MsgText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MsgText.Name = "MsgText"
        Me.MsgText.Size = New System.Drawing.Size(300, 18)
        Me.MsgText.Text = "                            "
        Me.MsgText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabelY
        '
        Me.ToolStripStatusLabelY.AutoSize = False
        Me.ToolStripStatusLabelY.Name = "ToolStripStatusLabelY"
        Me.ToolStripStatusLabelY.Size = New System.Drawing.Size(100, 18)
        Me.ToolStripStatusLabelY.Text = "Y"
        '
        'ToolStripStatusLabelX
        '
        Me.ToolStripStatusLabelX.AutoSize = False
        Me.ToolStripStatusLabelX.Name = "ToolStripStatusLabelX"
        Me.ToolStripStatusLabelX.Size = New System.Drawing.Size(100, 18)
        Me.ToolStripStatusLabelX.Text = "X"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenTool, Me.SaveAsTool, Me.ToolStripSeparator1, Me.ToolStripPrintPreview, Me.ToolStripPrint, Me.ToolStripSeparator8, Me.ScaleSelect, Me.スケールの調整ToolStripButton, Me.ToolStripSeparator3, Me.TurnLeft, Me.TurnRight, Me.AngleAdust, Me.ToolStripSeparator2, Me.ZoomP, Me.ZoomN, Me.ToolStripSeparator4, Me.BackColorChange, Me.LineColorSet, Me.CharacterColorSet, Me.Unit, Me.Pen, Me.MeasureX, Me.MeasureY, Me.MeasureS, Me.MeasureA, Me.MeasureR, Me.ToolStripSeparator7, Me.UNDO, Me.MeasureClear, Me.ToolStripSeparator5, Me.ClipCopy})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 26)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(873, 31)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'OpenTool
        '
        Me.OpenTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenTool.Image = CType(resources.GetObject("OpenTool.Image"), System.Drawing.Image)
        Me.OpenTool.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenTool.Name = "OpenTool"
        Me.OpenTool.Size = New System.Drawing.Size(28, 28)
        Me.OpenTool.Text = "画像ファイルを開く"
        Me.OpenTool.ToolTipText = "画像ファイルを開く"
        '
        'SaveAsTool
        '
        Me.SaveAsTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveAsTool.Image = CType(resources.GetObject("SaveAsTool.Image"), System.Drawing.Image)
        Me.SaveAsTool.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveAsTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveAsTool.Name = "SaveAsTool"
        Me.SaveAsTool.Size = New System.Drawing.Size(28, 28)
        Me.SaveAsTool.Text = "ToolStripButton2"
        Me.SaveAsTool.ToolTipText = "名前を付けて保存"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripPrintPreview
        '
        Me.ToolStripPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripPrintPreview.Image = CType(resources.GetObject("ToolStripPrintPreview.Image"), System.Drawing.Image)
        Me.ToolStripPrintPreview.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripPrintPreview.Name = "ToolStripPrintPreview"
        Me.ToolStripPrintPreview.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripPrintPreview.Text = "印刷プレビュー"
        '
        'ToolStripPrint
        '
        Me.ToolStripPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripPrint.Image = CType(resources.GetObject("ToolStripPrint.Image"), System.Drawing.Image)
        Me.ToolStripPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripPrint.Name = "ToolStripPrint"
        Me.ToolStripPrint.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripPrint.Text = "印刷"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'ScaleSelect
        '
        Me.ScaleSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ScaleSelect.Items.AddRange(New Object() {"マイクロスコープ 1", "マイクロスコープ 2", "スキャナー"})
        Me.ScaleSelect.Name = "ScaleSelect"
        Me.ScaleSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScaleSelect.Size = New System.Drawing.Size(135, 31)
        Me.ScaleSelect.ToolTipText = "スケールの選択"
        '
        'スケールの調整ToolStripButton
        '
        Me.スケールの調整ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.スケールの調整ToolStripButton.Image = CType(resources.GetObject("スケールの調整ToolStripButton.Image"), System.Drawing.Image)
        Me.スケールの調整ToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.スケールの調整ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.スケールの調整ToolStripButton.Name = "スケールの調整ToolStripButton"
        Me.スケールの調整ToolStripButton.Size = New System.Drawing.Size(28, 28)
        Me.スケールの調整ToolStripButton.ToolTipText = "スケールの調整"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'TurnLeft
        '
        Me.TurnLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TurnLeft.Image = CType(resources.GetObject("TurnLeft.Image"), System.Drawing.Image)
        Me.TurnLeft.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TurnLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TurnLeft.Name = "TurnLeft"
        Me.TurnLeft.Size = New System.Drawing.Size(28, 28)
        Me.TurnLeft.Text = "左回転"
        Me.TurnLeft.ToolTipText = "左90度回転"
        '
        'TurnRight
        '
        Me.TurnRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TurnRight.Image = CType(resources.GetObject("TurnRight.Image"), System.Drawing.Image)
        Me.TurnRight.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TurnRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TurnRight.Name = "TurnRight"
        Me.TurnRight.Size = New System.Drawing.Size(28, 28)
        Me.TurnRight.Text = "右回転"
        Me.TurnRight.ToolTipText = "右90度回転"
        '
        'AngleAdust
        '
        Me.AngleAdust.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AngleAdust.Image = CType(resources.GetObject("AngleAdust.Image"), System.Drawing.Image)
        Me.AngleAdust.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AngleAdust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AngleAdust.Name = "AngleAdust"
        Me.AngleAdust.Size = New System.Drawing.Size(28, 28)
        Me.AngleAdust.Text = "角度の調整"
        Me.AngleAdust.ToolTipText = "画像を水平に回転"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'ZoomP
        '
        Me.ZoomP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomP.Image = CType(resources.GetObject("ZoomP.Image"), System.Drawing.Image)
        Me.ZoomP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomP.Name = "ZoomP"
        Me.ZoomP.Size = New System.Drawing.Size(28, 28)
        Me.ZoomP.Text = "ToolStripButton2"
        Me.ZoomP.ToolTipText = "画像の拡大"
        '
        'ZoomN
        '
        Me.ZoomN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomN.Image = CType(resources.GetObject("ZoomN.Image"), System.Drawing.Image)
        Me.ZoomN.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomN.Name = "ZoomN"
        Me.ZoomN.Size = New System.Drawing.Size(28, 28)
        Me.ZoomN.Text = "ToolStripButton3"
        Me.ZoomN.ToolTipText = "画像の縮小"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'BackColorChange
        '
        Me.BackColorChange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BackColorChange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackColorWhite, Me.BackColorBlack})
        Me.BackColorChange.Image = CType(resources.GetObject("BackColorChange.Image"), System.Drawing.Image)
        Me.BackColorChange.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackColorChange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackColorChange.Name = "BackColorChange"
        Me.BackColorChange.Size = New System.Drawing.Size(37, 28)
        Me.BackColorChange.Text = "ToolStripDropDownButton1"
        Me.BackColorChange.ToolTipText = "画像の傾きを修整した時の余白の色"
        '
        'BackColorWhite
        '
        Me.BackColorWhite.AutoSize = False
        Me.BackColorWhite.Image = CType(resources.GetObject("BackColorWhite.Image"), System.Drawing.Image)
        Me.BackColorWhite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackColorWhite.Name = "BackColorWhite"
        Me.BackColorWhite.Size = New System.Drawing.Size(55, 21)
        Me.BackColorWhite.Text = "白"
        '
        'BackColorBlack
        '
        Me.BackColorBlack.AutoSize = False
        Me.BackColorBlack.Image = CType(resources.GetObject("BackColorBlack.Image"), System.Drawing.Image)
        Me.BackColorBlack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackColorBlack.Name = "BackColorBlack"
        Me.BackColorBlack.Size = New System.Drawing.Size(55, 21)
        Me.BackColorBlack.Text = "黒"
        '
        'LineColorSet
        '
        Me.LineColorSet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LineColorSet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LineWhite, Me.LineYello, Me.LineRed, Me.LineBlack, Me.LineBlue})
        Me.LineColorSet.Image = CType(resources.GetObject("LineColorSet.Image"), System.Drawing.Image)
        Me.LineColorSet.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LineColorSet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LineColorSet.Name = "LineColorSet"
        Me.LineColorSet.Size = New System.Drawing.Size(37, 28)
        Me.LineColorSet.Text = "ToolStripDropDownButton1"
        Me.LineColorSet.ToolTipText = "線の色"
        '
        'LineWhite
        '
        Me.LineWhite.AutoSize = False
        Me.LineWhite.Image = CType(resources.GetObject("LineWhite.Image"), System.Drawing.Image)
        Me.LineWhite.Name = "LineWhite"
        Me.LineWhite.Size = New System.Drawing.Size(55, 21)
        Me.LineWhite.Text = "白"
        '
        'LineYello
        '
        Me.LineYello.AutoSize = False
        Me.LineYello.Image = CType(resources.GetObject("LineYello.Image"), System.Drawing.Image)
        Me.LineYello.Name = "LineYello"
        Me.LineYello.Size = New System.Drawing.Size(55, 21)
        Me.LineYello.Text = "黄"
        '
        'LineRed
        '
        Me.LineRed.AutoSize = False
        Me.LineRed.Image = CType(resources.GetObject("LineRed.Image"), System.Drawing.Image)
        Me.LineRed.Name = "LineRed"
        Me.LineRed.Size = New System.Drawing.Size(55, 21)
        Me.LineRed.Text = "赤"
        '
        'LineBlack
        '
        Me.LineBlack.AutoSize = False
        Me.LineBlack.Image = CType(resources.GetObject("LineBlack.Image"), System.Drawing.Image)
        Me.LineBlack.Name = "LineBlack"
        Me.LineBlack.Size = New System.Drawing.Size(55, 21)
        Me.LineBlack.Text = "黒"
        '
        'LineBlue
        '
        Me.LineBlue.AutoSize = False
        Me.LineBlue.Image = CType(resources.GetObject("LineBlue.Image"), System.Drawing.Image)
        Me.LineBlue.Name = "LineBlue"
        Me.LineBlue.Size = New System.Drawing.Size(55, 21)
        Me.LineBlue.Text = "青"
        '
        'CharacterColorSet
        '
        Me.CharacterColorSet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CharacterColorSet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CharacterWhite, Me.CharacterYello, Me.CharacterRed, Me.CharacterBlack, Me.CharacterBlue})
        Me.CharacterColorSet.Image = CType(resources.GetObject("CharacterColorSet.Image"), System.Drawing.Image)
        Me.CharacterColorSet.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CharacterColorSet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CharacterColorSet.Name = "CharacterColorSet"
        Me.CharacterColorSet.Size = New System.Drawing.Size(37, 28)
        Me.CharacterColorSet.Text = "ToolStripDropDownButton1"
        Me.CharacterColorSet.ToolTipText = "文字の色"
        '
        'CharacterWhite
        '
        Me.CharacterWhite.AutoSize = False
        Me.CharacterWhite.Image = CType(resources.GetObject("CharacterWhite.Image"), System.Drawing.Image)
        Me.CharacterWhite.Name = "CharacterWhite"
        Me.CharacterWhite.Size = New System.Drawing.Size(55, 22)
        Me.CharacterWhite.Text = "白"
        '
        'CharacterYello
        '
        Me.CharacterYello.AutoSize = False
        Me.CharacterYello.Image = CType(resources.GetObject("CharacterYello.Image"), System.Drawing.Image)
        Me.CharacterYello.Name = "CharacterYello"
        Me.CharacterYello.Size = New System.Drawing.Size(55, 22)
        Me.CharacterYello.Text = "黄"
        '
        'CharacterRed
        '
        Me.CharacterRed.AutoSize = False
        Me.CharacterRed.Image = CType(resources.GetObject("CharacterRed.Image"), System.Drawing.Image)
        Me.CharacterRed.Name = "CharacterRed"
        Me.CharacterRed.Size = New System.Drawing.Size(55, 22)
        Me.CharacterRed.Text = "赤"
        '
        'CharacterBlack
        '
        Me.CharacterBlack.AutoSize = False
        Me.CharacterBlack.Image = CType(resources.GetObject("CharacterBlack.Image"), System.Drawing.Image)
        Me.CharacterBlack.Name = "CharacterBlack"
        Me.CharacterBlack.Size = New System.Drawing.Size(55, 22)
        Me.CharacterBlack.Text = "黒"
        '
        'CharacterBlue
        '
        Me.CharacterBlue.AutoSize = False
        Me.CharacterBlue.Image = CType(resources.GetObject("CharacterBlue.Image"), System.Drawing.Image)
        Me.CharacterBlue.Name = "CharacterBlue"
        Me.CharacterBlue.Size = New System.Drawing.Size(55, 22)
        Me.CharacterBlue.Text = "青"
        '
        'Unit
        '
        Me.Unit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Unit.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit.Items.AddRange(New Object() {"1.000", "1.00", "1.0", "1"})
        Me.Unit.Name = "Unit"
        Me.Unit.Size = New System.Drawing.Size(75, 31)
        Me.Unit.ToolTipText = "小数点以下の桁数"
        '
        'MeasureX
        '
        Me.MeasureX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MeasureX.Image = CType(resources.GetObject("MeasureX.Image"), System.Drawing.Image)
        Me.MeasureX.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MeasureX.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MeasureX.Name = "MeasureX"
        Me.MeasureX.Size = New System.Drawing.Size(28, 28)
        Me.MeasureX.Text = "水平方向の測定"
        Me.MeasureX.ToolTipText = "水平方向の計測"
        '
        'MeasureY
        '
        Me.MeasureY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MeasureY.Image = CType(resources.GetObject("MeasureY.Image"), System.Drawing.Image)
        Me.MeasureY.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MeasureY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MeasureY.Name = "MeasureY"
        Me.MeasureY.Size = New System.Drawing.Size(28, 28)
        Me.MeasureY.Text = "垂直方向の測定"
        Me.MeasureY.ToolTipText = "垂直方向の測定"
        '
        'MeasureS
        '
        Me.MeasureS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MeasureS.Image = CType(resources.GetObject("MeasureS.Image"), System.Drawing.Image)
        Me.MeasureS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MeasureS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MeasureS.Name = "MeasureS"
        Me.MeasureS.Size = New System.Drawing.Size(28, 28)
        Me.MeasureS.Text = "斜面の測定"
        Me.MeasureS.ToolTipText = "斜面の測定"
        '
        'MeasureA
        '
        Me.MeasureA.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MeasureA.Image = CType(resources.GetObject("MeasureA.Image"), System.Drawing.Image)
        Me.MeasureA.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MeasureA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MeasureA.Name = "MeasureA"
        Me.MeasureA.Size = New System.Drawing.Size(28, 28)
        Me.MeasureA.Text = "ToolStripButton2"
        Me.MeasureA.ToolTipText = "角度の測定"
        '
        'MeasureR
        '
        Me.MeasureR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MeasureR.Image = CType(resources.GetObject("MeasureR.Image"), System.Drawing.Image)
        Me.MeasureR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MeasureR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MeasureR.Name = "MeasureR"
        Me.MeasureR.Size = New System.Drawing.Size(28, 28)
        Me.MeasureR.Text = "ToolStripButton2"
        Me.MeasureR.ToolTipText = "3点による円弧の測定"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'UNDO
        '
        Me.UNDO.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UNDO.Image = CType(resources.GetObject("UNDO.Image"), System.Drawing.Image)
        Me.UNDO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UNDO.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UNDO.Name = "UNDO"
        Me.UNDO.Size = New System.Drawing.Size(28, 28)
        Me.UNDO.Text = "UNDO"
        Me.UNDO.ToolTipText = "元に戻す"
        '
        'MeasureClear
        '
        Me.MeasureClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MeasureClear.Image = CType(resources.GetObject("MeasureClear.Image"), System.Drawing.Image)
        Me.MeasureClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MeasureClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MeasureClear.Name = "MeasureClear"
        Me.MeasureClear.Size = New System.Drawing.Size(28, 28)
        Me.MeasureClear.Text = "計測の消去"
        Me.MeasureClear.ToolTipText = "計測の消去"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'ClipCopy
        '
        Me.ClipCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClipCopy.Image = CType(resources.GetObject("ClipCopy.Image"), System.Drawing.Image)
        Me.ClipCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ClipCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ClipCopy.Name = "ClipCopy"
        Me.ClipCopy.Size = New System.Drawing.Size(28, 28)
        Me.ClipCopy.Text = "ToolStripButton2"
        Me.ClipCopy.ToolTipText = "クリップボードに画像をコピー"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.スケールToolStripMenuItem, Me.画像の回転RToolStripMenuItem, Me.mnuZoom, Me.Measure})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(873, 26)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveAs, Me.ToolStripSeparator6, Me.ToolStripMenuItemPrint, Me.ToolStripMenuPrintPreview, Me.ToolStripMenuPrintSetup, Me.ToolStripSeparator9, Me.mnRecent, Me.ExitXToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.FileToolStripMenuItem.Text = "ファイル(&F)"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.OpenToolStripMenuItem.Text = "開く(&O)"
        '
        'SaveAs
        '
        Me.SaveAs.Image = CType(resources.GetObject("SaveAs.Image"), System.Drawing.Image)
        Me.SaveAs.Name = "SaveAs"
        Me.SaveAs.Size = New System.Drawing.Size(190, 22)
        Me.SaveAs.Text = "名前を付けて保存(&A)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(187, 6)
        '
        'ToolStripMenuItemPrint
        '
        Me.ToolStripMenuItemPrint.Image = CType(resources.GetObject("ToolStripMenuItemPrint.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemPrint.Name = "ToolStripMenuItemPrint"
        Me.ToolStripMenuItemPrint.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItemPrint.Text = "印刷(&P)"
        '
        'ToolStripMenuPrintPreview
        '
        Me.ToolStripMenuPrintPreview.Image = CType(resources.GetObject("ToolStripMenuPrintPreview.Image"), System.Drawing.Image)
        Me.ToolStripMenuPrintPreview.Name = "ToolStripMenuPrintPreview"
        Me.ToolStripMenuPrintPreview.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuPrintPreview.Text = "印刷プレビュー"
        '
        'ToolStripMenuPrintSetup
        '
        Me.ToolStripMenuPrintSetup.Image = CType(resources.GetObject("ToolStripMenuPrintSetup.Image"), System.Drawing.Image)
        Me.ToolStripMenuPrintSetup.Name = "ToolStripMenuPrintSetup"
        Me.ToolStripMenuPrintSetup.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuPrintSetup.Text = "ページ設定"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(187, 6)
        '
        'mnRecent
        '
        Me.mnRecent.Name = "mnRecent"
        Me.mnRecent.Size = New System.Drawing.Size(190, 22)
        Me.mnRecent.Text = "最近使ったファイル"
        '
        'ExitXToolStripMenuItem
        '
        Me.ExitXToolStripMenuItem.Name = "ExitXToolStripMenuItem"
        Me.ExitXToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ExitXToolStripMenuItem.Text = "終了(&X)"
        '
        'スケールToolStripMenuItem
        '
        Me.スケールToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.スケールの選択ToolStripMenuItem, Me.スケールの調整ToolStripMenuItem})
        Me.スケールToolStripMenuItem.Name = "スケールToolStripMenuItem"
        Me.スケールToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.スケールToolStripMenuItem.Text = "スケール(&S)"
        '
        'スケールの選択ToolStripMenuItem
        '
        Me.スケールの選択ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.マイクロスコープ1ToolStripMenuItem, Me.マイクロスコープ2ToolStripMenuItem, Me.スキャナーToolStripMenuItem})
        Me.スケールの選択ToolStripMenuItem.Name = "スケールの選択ToolStripMenuItem"
        Me.スケールの選択ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.スケールの選択ToolStripMenuItem.Text = "スケールの選択"
        '
        'マイクロスコープ1ToolStripMenuItem
        '
        Me.マイクロスコープ1ToolStripMenuItem.Name = "マイクロスコープ1ToolStripMenuItem"
        Me.マイクロスコープ1ToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.マイクロスコープ1ToolStripMenuItem.Text = "マイクロスコープ 1"
        '
        'マイクロスコープ2ToolStripMenuItem
        '
        Me.マイクロスコープ2ToolStripMenuItem.Name = "マイクロスコープ2ToolStripMenuItem"
        Me.マイクロスコープ2ToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.マイクロスコープ2ToolStripMenuItem.Text = "マイクロスコープ 2"
        '
        'スキャナーToolStripMenuItem
        '
        Me.スキャナーToolStripMenuItem.Name = "スキャナーToolStripMenuItem"
        Me.スキャナーToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.スキャナーToolStripMenuItem.Text = "スキャナー"
        '
        'スケールの調整ToolStripMenuItem
        '
        Me.スケールの調整ToolStripMenuItem.Image = CType(resources.GetObject("スケールの調整ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.スケールの調整ToolStripMenuItem.Name = "スケールの調整ToolStripMenuItem"
        Me.スケールの調整ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.スケールの調整ToolStripMenuItem.Text = "スケールの調整"
        '
        '画像の回転RToolStripMenuItem
        '
        Me.画像の回転RToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.画像の右回転ToolStripMenuItem, Me.画像の左回転ToolStripMenuItem, Me.画像を水平に回転ToolStripMenuItem})
        Me.画像の回転RToolStripMenuItem.Name = "画像の回転RToolStripMenuItem"
        Me.画像の回転RToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.画像の回転RToolStripMenuItem.Text = "画像の回転（&R)"
        '
        '画像の右回転ToolStripMenuItem
        '
        Me.画像の右回転ToolStripMenuItem.Image = CType(resources.GetObject("画像の右回転ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.画像の右回転ToolStripMenuItem.Name = "画像の右回転ToolStripMenuItem"
        Me.画像の右回転ToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.画像の右回転ToolStripMenuItem.Text = "画像の右90度回転"
        '
        '画像の左回転ToolStripMenuItem
        '
        Me.画像の左回転ToolStripMenuItem.Image = CType(resources.GetObject("画像の左回転ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.画像の左回転ToolStripMenuItem.Name = "画像の左回転ToolStripMenuItem"
        Me.画像の左回転ToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.画像の左回転ToolStripMenuItem.Text = "画像の左90度回転"
        '
        '画像を水平に回転ToolStripMenuItem
        '
        Me.画像を水平に回転ToolStripMenuItem.Image = CType(resources.GetObject("画像を水平に回転ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.画像を水平に回転ToolStripMenuItem.Name = "画像を水平に回転ToolStripMenuItem"
        Me.画像を水平に回転ToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.画像を水平に回転ToolStripMenuItem.Text = "画像を水平に回転"
        '
        'mnuZoom
        '
        Me.mnuZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.画像の拡大ToolStripMenuItem, Me.画像の縮小ToolStripMenuItem})
        Me.mnuZoom.Name = "mnuZoom"
        Me.mnuZoom.Size = New System.Drawing.Size(80, 22)
        Me.mnuZoom.Text = "拡大と縮小"
        '
        '画像の拡大ToolStripMenuItem
        '
        Me.画像の拡大ToolStripMenuItem.Image = CType(resources.GetObject("画像の拡大ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.画像の拡大ToolStripMenuItem.Name = "画像の拡大ToolStripMenuItem"
        Me.画像の拡大ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.画像の拡大ToolStripMenuItem.Text = "画像の拡大"
        '
        '画像の縮小ToolStripMenuItem
        '
        Me.画像の縮小ToolStripMenuItem.Image = CType(resources.GetObject("画像の縮小ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.画像の縮小ToolStripMenuItem.Name = "画像の縮小ToolStripMenuItem"
        Me.画像の縮小ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.画像の縮小ToolStripMenuItem.Text = "画像の縮小"
        '
        'Measure
        '
        Me.Measure.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.水平方向の計測ToolStripMenuItem, Me.垂直方向の計測ToolStripMenuItem, Me.斜面の測定ToolStripMenuItem, Me.角度の測定ToolStripMenuItem, Me.点による円弧の測定ToolStripMenuItem, Me.計測の消去ToolStripMenuItem})
        Me.Measure.Name = "Measure"
        Me.Measure.Size = New System.Drawing.Size(64, 22)
        Me.Measure.Text = "計測(&M)"
        '
        '水平方向の計測ToolStripMenuItem
        '
        Me.水平方向の計測ToolStripMenuItem.Image = CType(resources.GetObject("水平方向の計測ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.水平方向の計測ToolStripMenuItem.Name = "水平方向の計測ToolStripMenuItem"
        Me.水平方向の計測ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.水平方向の計測ToolStripMenuItem.Text = "水平方向の計測"
        '
        '垂直方向の計測ToolStripMenuItem
        '
        Me.垂直方向の計測ToolStripMenuItem.Image = CType(resources.GetObject("垂直方向の計測ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.垂直方向の計測ToolStripMenuItem.Name = "垂直方向の計測ToolStripMenuItem"
        Me.垂直方向の計測ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.垂直方向の計測ToolStripMenuItem.Text = "垂直方向の計測"
        '
        '斜面の測定ToolStripMenuItem
        '
        Me.斜面の測定ToolStripMenuItem.Image = CType(resources.GetObject("斜面の測定ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.斜面の測定ToolStripMenuItem.Name = "斜面の測定ToolStripMenuItem"
        Me.斜面の測定ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.斜面の測定ToolStripMenuItem.Text = "斜面の測定"
        '
        '角度の測定ToolStripMenuItem
        '
        Me.角度の測定ToolStripMenuItem.Image = CType(resources.GetObject("角度の測定ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.角度の測定ToolStripMenuItem.Name = "角度の測定ToolStripMenuItem"
        Me.角度の測定ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.角度の測定ToolStripMenuItem.Text = "角度の測定"
        '
        '点による円弧の測定ToolStripMenuItem
        '
        Me.点による円弧の測定ToolStripMenuItem.Image = CType(resources.GetObject("点による円弧の測定ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.点による円弧の測定ToolStripMenuItem.Name = "点による円弧の測定ToolStripMenuItem"
        Me.点による円弧の測定ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.点による円弧の測定ToolStripMenuItem.Text = "3点による円弧の測定"
        '
        '計測の消去ToolStripMenuItem
        '
        Me.計測の消去ToolStripMenuItem.Image = CType(resources.GetObject("計測の消去ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.計測の消去ToolStripMenuItem.Name = "計測の消去ToolStripMenuItem"
        Me.計測の消去ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.計測の消去ToolStripMenuItem.Text = "計測の消去"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PictureBox1.Location = New System.Drawing.Point(134, 168)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(337, 186)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'PN1
        '
        Me.PN1.AllowDrop = True
        Me.PN1.AutoScroll = True
        Me.PN1.BackColor = System.Drawing.Color.Gainsboro
        Me.PN1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PN1.Controls.Add(Me.Label1)
        Me.PN1.Controls.Add(Me.PictureBox1)
        Me.PN1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PN1.Location = New System.Drawing.Point(0, 57)
        Me.PN1.Name = "PN1"
        Me.PN1.Size = New System.Drawing.Size(873, 377)
        Me.PN1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(283, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(493, 150)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'Pen
        '
        Me.Pen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Pen.Image = CType(resources.GetObject("Pen.Image"), System.Drawing.Image)
        Me.Pen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Pen.Name = "Pen"
        Me.Pen.Size = New System.Drawing.Size(28, 28)
        Me.Pen.Text = "ペン"
        Me.Pen.ToolTipText = "ペン"
        '
        'ImageMeasure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 457)
        Me.Controls.Add(Me.PN1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(100, 100)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "ImageMeasure"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ImgMeasure Ver.1.14"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PN1.ResumeLayout(False)
        Me.PN1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
