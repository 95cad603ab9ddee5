Imports System.Drawing.Printing

''' <summary>Save as, printing, undo, pen, background colour, decimal places and the level menu.</summary>
Public Class CommandsTests

    ''' <summary>
    ''' Deletes any file left at the path by an earlier run, so the later existence checks only see
    ''' what this run wrote.
    ''' </summary>
    Private Shared Function Output(ByVal name As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "imagemeasure-tests", name)
        IO.File.Delete(path)
        Return path
    End Function

    ''' <summary>A horizontal dimension from (20,100) to (220,100), its line at y = 200.</summary>
    Private Shared Sub MeasureX(ByVal ui As Ui)
        ' The first two clicks are the measured end points. The third places the dimension line
        ' and its text, which is why (120,200) is later expected red.
        ui.Form.MeasureX.PerformClick()
        ui.Click(20, 100)
        ui.Click(220, 100)
        ui.Click(120, 200)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheShownImageInTheFormatOfItsExtension()
        Dim jpg As String = Output("saved.jpg")
        Dim bmp As String = Output("saved.bmp")
        Dim cancelled As String = Output("cancelled.bmp")

        Using ui As New Ui()
            ui.Start()
            ' Clicked before a picture is open and before any dialog handler is queued; ui.Seen
            ' must still be empty at the end.
            ui.Form.SaveAs.PerformClick()
            ui.Open(Ui.Picture())
            MeasureX(ui)
            ' Handlers serve the coming dialogs in order: the first Save As writes the JPEG, the
            ' second writes the BMP, and the third is closed without choosing a file.
            ui.Expect(Ui.Choose(ui.Form.SaveFileDialog1, jpg), Ui.Choose(ui.Form.SaveFileDialog1, bmp), AddressOf Ui.Close)
            ui.Form.SaveAs.PerformClick()
            ui.Form.SaveAsTool.PerformClick()
            ui.Form.SaveAsTool.PerformClick()
            Assert.Empty(ui.Seen)
        End Using

        ' A JPEG file starts with the bytes FF D8 and a BMP with "BM", so each file's format is
        ' checked by its contents and not only by its name.
        Assert.Equal({&HFFUS, &HD8US}, IO.File.ReadAllBytes(jpg).Take(2).Select(Function(b) CUShort(b)))
        Assert.Equal("BM", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(bmp), 0, 2))
        Using saved As New Bitmap(bmp)
            ' The saved bitmap keeps the 400 x 300 size and holds the red dimension line, so what
            ' is saved is the drawn image and not the plain picture.
            Assert.Equal(New Size(400, 300), saved.Size)
            Assert.Equal(Color.Red.ToArgb(), saved.GetPixel(120, 200).ToArgb())
        End Using
        ' The third dialog was closed, and nothing may be written then.
        Assert.False(IO.File.Exists(cancelled))
    End Sub

    ''' <summary>
    ''' Prints through the print dialog, with a preview controller put in while the dialog is open,
    ''' and returns the page.
    ''' </summary>
    Private Shared Function PrintedPage(ByVal ui As Ui, ByVal command As ToolStripItem) As Bitmap
        Dim preview As New PreviewPrintController()
        ui.Expect(Sub(dialog)
                      ui.Form.PrintDocument1.PrintController = preview
                      Ui.Accept(dialog)
                  End Sub)
        command.PerformClick()
        ' Single() also requires that exactly one page was printed.
        Return CType(preview.GetPreviewPageInfo().Single().Image, Bitmap)
    End Function

    ''' <summary>The jobs the print queue has done.</summary>
    Private Shared Function PrintedJobs() As Integer
        ' Counts the lines printed by lpstat for completed jobs, one job per line; empty lines are
        ' dropped.
        Using lpstat As Process = Process.Start(New ProcessStartInfo("lpstat", "-W completed -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return lpstat.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
        End Using
    End Function

    ''' <summary>
    ''' Samples every second pixel in each direction and returns the box around the strongly blue
    ''' ones, or Rectangle.Empty when there are none, so edges are only accurate to about 2 px.
    ''' </summary>
    Private Shared Function Blue(ByVal page As Bitmap) As Rectangle
        Dim found As New List(Of Point)
        For y As Integer = 0 To page.Height - 1 Step 2
            For x As Integer = 0 To page.Width - 1 Step 2
                Dim c As Color = page.GetPixel(x, y)
                If c.B > 200 AndAlso c.R < 60 AndAlso c.G < 60 Then found.Add(New Point(x, y))
            Next
        Next
        If found.Count = 0 Then Return Rectangle.Empty
        Return Rectangle.FromLTRB(found.Min(Function(p) p.X), found.Min(Function(p) p.Y), found.Max(Function(p) p.X), found.Max(Function(p) p.Y))
    End Function

    <Fact>
    Public Sub PrintingPutsTheShownImageWithinTheMarginsInItsProportions()
        Using ui As New Ui()
            ui.Start()
            ' With no picture open, printing from the menu still yields exactly one page, and that
            ' page has no blue.
            Assert.Equal(Rectangle.Empty, Blue(PrintedPage(ui, ui.Form.ToolStripMenuItemPrint)))

            ui.Open(Ui.Picture())
            Dim page As Bitmap = PrintedPage(ui, ui.Form.ToolStripPrint)
            Dim blueRectangle As Rectangle = Blue(page)
            Dim margins As Margins = ui.Form.PrintDocument1.DefaultPageSettings.Margins
            ' Both values are fractions of the page width: the left margin, and the width left
            ' between the two margins.
            Dim margin As Double = margins.Left / page.Width
            Dim inner As Double = 1 - margin - margins.Right / page.Width

            ' The 400 x 300 picture fills the width within the margins; its blue rectangle is
            ' 200 x 100 at (50,50).
            Assert.InRange(blueRectangle.Width / blueRectangle.Height, 1.9, 2.1)
            ' 50 / 400 = 1/8 and 250 / 400 = 5/8 of the inner width, each allowed 1% of the page
            ' width either way.
            Assert.InRange(blueRectangle.Left / page.Width, margin + inner / 8 - 0.01, margin + inner / 8 + 0.01)
            Assert.InRange(blueRectangle.Right / page.Width, margin + inner * 5 / 8 - 0.01, margin + inner * 5 / 8 + 0.01)
            Assert.Empty(ui.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewShowsThePagePrintsReachTheQueueAndThePageSetIsUsed()
        Dim preview As Form = Nothing
        Dim shown As New Bitmap(400, 300)

        Using ui As New Ui()
            ui.Start()
            ' Catches whichever dialog opens, to show that preview works with no picture and uses
            ' PrintPreviewDialog1.
            ui.Expect(Sub(dialog)
                          preview = dialog
                          dialog.Close()
                      End Sub)
            ui.Form.ToolStripPrintPreview.PerformClick()
            Assert.Same(ui.Form.PrintPreviewDialog1, preview)

            ui.Open(Ui.Picture())
            ' Baseline for the queue, taken before either print below.
            Dim jobs As Integer = PrintedJobs()
            ui.Expect(AddressOf Ui.Accept)
            ui.Form.ToolStripMenuItemPrint.PerformClick()
            ui.Expect(Sub(dialog)
                          ' Lets the preview control render its page before it is copied into the
                          ' bitmap.
                          Application.DoEvents()
                          ui.Form.PrintPreviewDialog1.PrintPreviewControl.DrawToBitmap(shown, New Rectangle(0, 0, 400, 300))
                          dialog.Close()
                      End Sub)
            ui.Form.ToolStripMenuPrintPreview.PerformClick()
            Assert.NotEqual(Rectangle.Empty, Blue(shown))
            ui.Expect(AddressOf Ui.Accept)
            ui.Form.ToolStripPrint.PerformClick()
            ' Waits up to 100 × 200 ms = 20 s for both jobs, from the menu and from the toolbar,
            ' to be listed as completed.
            For wait As Integer = 1 To 100
                If PrintedJobs() = jobs + 2 Then Exit For
                Threading.Thread.Sleep(200)
            Next
            Assert.Equal(jobs + 2, PrintedJobs())

            ' Width of the blue rectangle in portrait, the baseline for the landscape ratio below.
            Dim portrait As Integer = Blue(PrintedPage(ui, ui.Form.ToolStripPrint)).Width
            ui.Expect(Sub(dialog)
                          ' Picks the Landscape option by its text with the & access-key marker
                          ' removed.
                          Ui.Buttons(dialog).OfType(Of RadioButton).Single(Function(b) b.Text.Replace("&", "") = "Landscape").Checked = True
                          Ui.Accept(dialog)
                      End Sub)
            ui.Form.ToolStripMenuPrintSetup.PerformClick()
            ' Landscape margins are wider, so the picture is printed larger.
            Assert.True(ui.Form.PrintDocument1.DefaultPageSettings.Landscape)
            Assert.InRange(Blue(PrintedPage(ui, ui.Form.ToolStripPrint)).Width / portrait, 1.3, 1.4)
            Assert.Empty(ui.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub UndoPutsBackTheImageBeforeTheLastMeasurement()
        Using ui As Ui = Ui.WithPicture()
            ' Disabled before anything is drawn; after one measurement and one undo it is disabled
            ' again.
            Assert.False(ui.Form.UNDO.Enabled)
            MeasureX(ui)
            Assert.Equal(Color.Red.ToArgb(), ui.Shown().GetPixel(120, 200).ToArgb())
            Assert.True(ui.Form.UNDO.Enabled)

            ui.Form.UNDO.PerformClick()
            Assert.Equal(Color.White.ToArgb(), ui.Shown().GetPixel(120, 200).ToArgb())
            Assert.False(ui.Form.UNDO.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PenDrawsOneSegmentBetweenTwoClicks()
        Using ui As Ui = Ui.WithPicture()
            ' The pen asks for a start point and then an end point, then unchecks itself and
            ' clears the message.
            ui.Form.Pen.PerformClick()
            Assert.True(ui.Form.Pen.Checked)
            Assert.Equal("ペン:  始点を指定してください。", ui.Form.MsgText.Text)

            ui.Click(10, 250)
            Assert.Equal("ペン:  終点を指定してください。", ui.Form.MsgText.Text)
            ui.Click(390, 250)
            ' (200,250) lies on the segment from (10,250) to (390,250).
            Assert.Equal(Color.Red.ToArgb(), ui.Shown().GetPixel(200, 250).ToArgb())
            Assert.False(ui.Form.Pen.Checked)
            Assert.Equal("", ui.Form.MsgText.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LevellingFromTheMenuFillsTheCornersWithTheChosenBackColour()
        Using ui As Ui = Ui.WithPicture()
            ' White and then Black are clicked, so the assertions show that the two items stay
            ' exclusive.
            ui.Form.BackColorWhite.PerformClick()
            ui.Form.BackColorBlack.PerformClick()
            Assert.True(ui.Form.BackColorBlack.Checked)
            Assert.False(ui.Form.BackColorWhite.Checked)

            ui.Form.画像を水平に回転ToolStripMenuItem.PerformClick()
            Assert.True(ui.Form.AngleAdust.Checked)
            Assert.Equal("基準線:  1点目を指定してください。", ui.Form.MsgText.Text)
            ' The line rises 10 over 100. For a 6 degree turn, 400 cos 6° + 300 sin 6° ≈ 429 and
            ' 400 sin 6° + 300 cos 6° ≈ 340.
            ui.Click(0, 100)
            ui.Click(100, 90)

            ' atan(10 / 100) is 5.7 degrees, turned as 6: the picture grows to 429 x 340.
            Assert.Equal(New Size(429, 340), ui.Shown().Size)
            ' (2,2) lies outside the turned picture, so it shows the fill colour.
            Assert.Equal(Color.Black.ToArgb(), ui.Shown().GetPixel(2, 2).ToArgb())
            Assert.False(ui.Form.AngleAdust.Checked)

            ui.Form.BackColorWhite.PerformClick()
            Assert.False(ui.Form.BackColorBlack.Checked)
            ui.Form.画像を水平に回転ToolStripMenuItem.PerformClick()
            ' The same line clicked from its right end first is accepted too, and the corners now
            ' take white.
            ui.Click(100, 90)
            ui.Click(0, 100)
            Assert.Equal(Color.White.ToArgb(), ui.Shown().GetPixel(2, 2).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub DecimalPlacesFollowTheUnitItem()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ' Across these tests a length shows 3 − SelectedIndex decimals: index 0 gives
            ' "30.000", 1 gives "200.00", 2 gives "200.0" and 3 gives "200".
            ui.Form.Unit.SelectedIndex = 2
            MeasureX(ui)
            Assert.Equal("200.0", ui.Form.W)

            ui.Form.Unit.SelectedIndex = 3
            MeasureX(ui)
            Assert.Equal("200", ui.Form.W)
        End Using
    End Sub

End Class
