Partial Public Class ImageMeasure
    Inherits System.Windows.Forms.Form

    Friend PI As Double
    Friend KeyName As String = "HKEY_CURRENT_USER\Software\Drabetia\ImgMeasure"
    Friend ProductID1, ProductID2, KeyNumber As Long
    Friend LastDay As Object
    Friend Scale1, Scale2, Scale3, ScaleY1, ScaleY2, ScaleY3, ScaleX, ScaleY As Single
    Friend ScaleN As Integer
    Friend m_scale As Double = 1
    Friend m_image, Undo_image As Image
    Friend m_recent As New List(Of String)
    Friend FileName As String
    Friend UN, PointSet As Integer
    Friend W As String
    Friend LinePen As System.Drawing.Pen
    Friend LineColor, LineColor2, CharacterColor, ImgBackColor As Color
    Friend AngleAdustFlag, PenFlag, ScaleAdustFlag, MeasureXFlag, MeasureYFlag, MeasureSFlag, MeasureAFlag, MeasureRFlag As Boolean
    Friend X1, X2, X3, X4, X5, Y1, Y2, Y3, Y4, Y5, XB, YB, XB2, YB2, A, B, C, L, R, I, K, I2, K2 As Single

    '++++++++++++Menu_Click++++++++++++++++++++++++++++++++++++++


    Private Sub ImageMeasure_FormClosing( _
        sender As Object, e As System.Windows.Forms.FormClosingEventArgs _
        ) Handles Me.FormClosing

        ' Closing the window runs the same save-and-exit path as the Exit menu. That handler ends
        ' with End, so the process stops there and the rest of normal form shutdown never runs.
        Call ExitXToolStripMenuItem_Click(sender, e)

    End Sub

    ''' <summary>
    ''' The toolbar button shares the menu's open handler, so both behave the same.
    ''' </summary>
    Private Sub OpenTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenTool.Click
        Call OpenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ExitXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitXToolStripMenuItem.Click
        Dim num As Integer
        ' Registry.SetValue creates KeyName under the current user if it does not exist yet.

        ' While minimized, Windows reports off-screen coordinates, so the last restored or
        ' maximized bounds are kept instead.
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            My.Computer.Registry.SetValue(KeyName, "Left", Me.Left)
            My.Computer.Registry.SetValue(KeyName, "Top", Me.Top)
            My.Computer.Registry.SetValue(KeyName, "Width", Me.Width)
            My.Computer.Registry.SetValue(KeyName, "Height", Me.Height)
        End If

        ' Scale settings are saved whatever the window state is.
        My.Computer.Registry.SetValue(KeyName, "Scale1", Scale1)
        My.Computer.Registry.SetValue(KeyName, "Scale2", Scale2)
        My.Computer.Registry.SetValue(KeyName, "Scale3", Scale3)
        My.Computer.Registry.SetValue(KeyName, "ScaleN", ScaleN)
        My.Computer.Registry.SetValue(KeyName, "ScaleY1", ScaleY1)
        My.Computer.Registry.SetValue(KeyName, "ScaleY2", ScaleY2)
        My.Computer.Registry.SetValue(KeyName, "ScaleY3", ScaleY3)

        '最近使用したファイル
        num = m_recent.Count
        ' Only the first five recent entries are stored. When fewer exist, the remaining
        ' RecentFile settings keep the values they held before.
        If 1 <= num Then My.Settings.RecentFile1 = m_recent(0)
        If 2 <= num Then My.Settings.RecentFile2 = m_recent(1)
        If 3 <= num Then My.Settings.RecentFile3 = m_recent(2)
        If 4 <= num Then My.Settings.RecentFile4 = m_recent(3)
        If 5 <= num Then My.Settings.RecentFile5 = m_recent(4)

        ' This must come before End, because End terminates the process at once and nothing
        ' written after this point would reach disk.
        My.Settings.Save()

        ' Under Mono, End finalizes the window and the dialogs that were closed but not disposed,
        ' and a message box that a dialog owned can then crash before the registry values above
        ' are written; disposing them first avoids that.
        Me.Dispose()
        My.Forms.KeyNo = Nothing
        My.Forms.ScaleAdust = Nothing
        End

    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        With OpenFileDialog1
            ' The first filter entry limits the list to BMP and JPEG files. The second lets any
            ' file be picked.
            .Filter = "画像ファイル (*.bmp;*.jpg)|*.bmp;*.jpg|全ファイル (*.*)|*.*"
            ' The name is cleared so the dialog opens without a preselected file.
            .FileName = ""
            .ShowDialog()

            FileName = .FileName
        End With

        FileOpen()


    End Sub

    Private Sub FileOpen()
        If FileName = "" Then Exit Sub
        ' The copy is made inside Using, so the file is not left locked.
        Try
            Using img As Image = Image.FromFile(FileName)
                m_image = New Bitmap(img)
            End Using
        Catch ex As Exception
            MsgBox("画像ファイルを開けません。" & vbCrLf & FileName, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

        LabelFileName.Text = System.IO.Path.GetFileName(FileName)
        UpdateRecentFiles(FileName)
        For Each item As ToolStripItem In New ToolStripItem() {ZoomN, ZoomP, mnuZoom, TurnLeft, TurnRight, AngleAdust, 画像の回転RToolStripMenuItem, Measure, MeasureA, MeasureR, MeasureS, MeasureX, MeasureY, MeasureClear, LineColorSet, CharacterColorSet, BackColorChange, ClipCopy}
            item.Enabled = True
        Next
        Label1.Visible = False
        PictureBox1.Visible = True
        DrawImage()
    End Sub

    ''' <summary>
    ''' Shows m_image at m_scale. Magnify returns a new 32-bit bitmap, so measurements can be
    ''' drawn into it and a redraw clears them.
    ''' </summary>
    Private Sub DrawImage()
        PictureBox1.Image = Magnify(m_image, m_scale)
        PictureBox1.ClientSize = PictureBox1.Image.Size
    End Sub

    Private Sub UpdateRecentFiles(ByVal path As String)
        m_recent.Remove(path)
        m_recent.Insert(0, path)
        If m_recent.Count > 5 Then m_recent.RemoveAt(5)

        mnRecent.DropDownItems.Clear()
        For Each recent As String In m_recent
            mnRecent.DropDownItems.Add(recent, Nothing, AddressOf RecentFile_Click)
        Next
    End Sub

    Private Sub RecentFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FileName = CType(sender, ToolStripItem).Text
        FileOpen()
    End Sub

    Private Sub SaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAs.Click
        If PictureBox1.Image Is Nothing Then Exit Sub

        With SaveFileDialog1
            .Filter = "BMP ファイル (*.bmp)|*.bmp|JPEG ファイル (*.jpg)|*.jpg"
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Exit Sub

            ' The shown image, with what was drawn on it, is saved in the format of the extension.
            Select Case LCase(System.IO.Path.GetExtension(.FileName))
                Case ".jpg", ".jpeg"
                    PictureBox1.Image.Save(.FileName, Imaging.ImageFormat.Jpeg)
                Case Else
                    PictureBox1.Image.Save(.FileName, Imaging.ImageFormat.Bmp)
            End Select
        End With
    End Sub

    Private Sub SaveAsTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsTool.Click
        SaveAs_Click(sender, e)
    End Sub

    Private Sub ToolStripMenuItemPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPrint.Click
        ' Under Mono the print dialog wraps the document's print controller, and the preview leaves
        ' its own there, so each print starts from a plain one that goes to the printer.
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
        If PrintDialog1.ShowDialog() = DialogResult.OK Then PrintDocument1.Print()
    End Sub

    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        ToolStripMenuItemPrint_Click(sender, e)
    End Sub

    Private Sub ToolStripMenuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuPrintPreview.Click
        ' Mono's preview draws the pages into itself only when the document has no controller that a
        ' print left; with one, it sends them to the printer.
        PrintDocument1.PrintController = Nothing
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub ToolStripPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrintPreview.Click
        ToolStripMenuPrintPreview_Click(sender, e)
    End Sub

    Private Sub ToolStripMenuPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuPrintSetup.Click
        PageSetupDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prints the shown image, with its measurements, as large as the margins allow without
    ''' changing its proportions. With no image open the page stays blank.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim img As Image = PictureBox1.Image
        Dim rate As Double

        If img Is Nothing Then Exit Sub
        rate = Math.Min(e.MarginBounds.Width / img.Width, e.MarginBounds.Height / img.Height)
        e.Graphics.DrawImage(img, e.MarginBounds.X, e.MarginBounds.Y, CInt(img.Width * rate), CInt(img.Height * rate))
    End Sub

    Private Sub UNDO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UNDO.Click
        PictureBox1.Image = Undo_image
        UNDO.Enabled = False
    End Sub

    Private Sub Pen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pen.Click
        PenFlag = True
        PointSet = 0
        Pen.Checked = True
        MsgText.Text = "ペン:  始点を指定してください。"
    End Sub

    Private Sub BackColorWhite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackColorWhite.Click
        ImgBackColor = Color.White
        BackColorWhite.Checked = True
        BackColorBlack.Checked = False
    End Sub

    Private Sub BackColorBlack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackColorBlack.Click
        ImgBackColor = Color.Black
        BackColorWhite.Checked = False
        BackColorBlack.Checked = True
    End Sub

    ''' <summary>
    ''' The items 1.000, 1.00, 1.0 and 1 leave 3 - UN decimals in the measured values.
    ''' </summary>
    Private Sub Unit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Unit.SelectedIndexChanged, Unit.Click
        UN = Unit.SelectedIndex
    End Sub

    Private Sub 画像を水平に回転ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画像を水平に回転ToolStripMenuItem.Click
        AngleAdust_Click(sender, e)
    End Sub

End Class
