<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ImageMeasure
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MsgText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelY As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelX As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents OpenTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ScaleSelect As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents スケールの調整ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TurnLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents TurnRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents AngleAdust As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomP As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZoomN As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LineColorSet As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents LineWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineYello As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CharacterColorSet As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CharacterWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CharacterYello As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CharacterRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CharacterBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CharacterBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MeasureX As System.Windows.Forms.ToolStripButton
    Friend WithEvents MeasureY As System.Windows.Forms.ToolStripButton
    Friend WithEvents MeasureS As System.Windows.Forms.ToolStripButton
    Friend WithEvents MeasureA As System.Windows.Forms.ToolStripButton
    Friend WithEvents MeasureR As System.Windows.Forms.ToolStripButton
    Friend WithEvents MeasureClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClipCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents スケールToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents スケールの選択ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents マイクロスコープ1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents マイクロスコープ2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents スキャナーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents スケールの調整ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像の回転RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像の右回転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像の左回転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像を水平に回転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像の拡大ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像の縮小ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Measure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 水平方向の計測ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 垂直方向の計測ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 斜面の測定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 角度の測定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 点による円弧の測定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 計測の消去ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents PN1 As System.Windows.Forms.Panel
    Friend WithEvents SaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SaveAsTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelFileName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UNDO As System.Windows.Forms.ToolStripButton
    Friend WithEvents BackColorChange As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BackColorWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackColorBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuPrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Unit As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Pen As System.Windows.Forms.ToolStripButton

End Class
