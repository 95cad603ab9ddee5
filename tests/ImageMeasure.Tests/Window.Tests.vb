Imports Microsoft.Win32

''' <summary>Start, trial dialog, opening images, recent files and scale calibration.</summary>
Public Class WindowTests

    <Fact>
    Public Sub StartShowsTheTrialThenRestoresWhatExitSaved()
        ' Both locals are filled in by the trial answer, which runs through BeginInvoke during
        ' Start's DoEvents; registerEnabled starts True, so Assert.False also fails if the answer
        ' never ran.
        Dim trial As String = Nothing
        Dim registerEnabled As Boolean = True
        ' ScaleN 3 selects the third mode, so Scale3 and ScaleY3 must become ScaleX and ScaleY,
        ' and the zero-based ScaleSelect index must be 2.
        Dim saved As New Dictionary(Of String, Object) From {{"Left", 120}, {"Top", 80}, {"Width", 700}, {"Height", 500}, {"Scale3", "0.25"}, {"ScaleY3", "0.5"}, {"ScaleN", 3}}

        Using ui As New Ui(saved)
            ' These are set after Ui's constructor cleared all five recent files, so only these
            ' two may show in mnRecent.
            ImageMeasure.My.MySettings.Default.RecentFile1 = "/pictures/new.bmp"
            ImageMeasure.My.MySettings.Default.RecentFile2 = "/pictures/old.jpg"
            ' This answer replaces Start's default Close and goes to the first dialog that opens,
            ' the trial dialog; its values are copied out because the dialog is closed when the
            ' asserts run.
            ui.Start(Sub(keyNo)
                         With CType(keyNo, ImageMeasure.KeyNo)
                             trial = .Label4.Text & "|" & .Label5.Text
                             registerEnabled = .Button1.Enabled
                         End With
                         keyNo.Close()
                     End Sub)

            ' The key was cleared and saved has no ProductID values, so the program wrote them;
            ' Str gives a non-negative number a leading space, so 123 and 456 would read " 123 -
            ' 456".
            Assert.Equal(Str(Registry.GetValue(Ui.KeyName, "ProductID1", Nothing)) & " -" & Str(Registry.GetValue(Ui.KeyName, "ProductID2", Nothing)) & "|試用期間はあと 30日です。", trial)
            Assert.False(registerEnabled)
            With ui.Form
                Assert.Equal(New Rectangle(120, 80, 700, 500), .Bounds)
                Assert.Equal(0.25F, .ScaleX)
                Assert.Equal(0.5F, .ScaleY)
                Assert.True(.スキャナーToolStripMenuItem.Checked)
                Assert.Equal(2, .ScaleSelect.SelectedIndex)
                Assert.Equal({"/pictures/new.bmp", "/pictures/old.jpg"}, .mnRecent.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                ' With no picture loaded yet, the prompt label shows instead of the picture box
                ' and the commands stay disabled.
                Assert.True(.Label1.Visible)
                Assert.Contains("画像ファイル", .Label1.Text)
                Assert.False(.PictureBox1.Visible)
                Assert.False(.Measure.Enabled)
                Assert.False(.ZoomP.Enabled)
                Assert.False(.ClipCopy.Enabled)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub TrialDialogRefusesAWrongKeyAndStaysOpen()
        Dim enabledByTyping As Boolean
        Dim stillOpen As Boolean

        Using ui As New Ui()
            ui.Start(Sub(dialog)
                         Dim keyNo As ImageMeasure.KeyNo = CType(dialog, ImageMeasure.KeyNo)
                         keyNo.TextBox1.Text = "1"
                         enabledByTyping = keyNo.Button1.Enabled
                         ' The click shows a modal message box; while it waits, Ui's timer hands
                         ' that box the second queued answer, so the click returns only after
                         ' Message has noted and closed it.
                         keyNo.Button1.PerformClick()
                         stillOpen = keyNo.Visible
                         keyNo.Close()
                     End Sub, ui.Message())

            Assert.True(enabledByTyping)
            Assert.True(stillOpen)
            Assert.Equal({"登録キーが正しくありません。"}, ui.Seen)
            ' A wrong key must not be saved.
            Assert.Null(Registry.GetValue(Ui.KeyName, "KeyNumber", Nothing))
            Assert.True(ui.Form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub OpenFromTheMenuAndTheToolbarShowsTheImageAndEnablesTheCommands()
        Dim bmp As String = Ui.Picture("open.bmp")
        Dim jpg As String = Ui.Picture("open.jpg")

        Using ui As New Ui()
            ui.Start()
            ui.Open(bmp)

            With ui.Form
                Assert.Equal("open.bmp", .LabelFileName.Text)
                Assert.False(.Label1.Visible)
                Assert.True(.PictureBox1.Visible)
                Assert.Equal(New Size(400, 300), .PictureBox1.Image.Size)
                ' Picture fills a blue rectangle from (50,50) to (250,150), so pixel (100,100)
                ' lies inside it.
                Assert.Equal(Color.Blue.ToArgb(), ui.Shown().GetPixel(100, 100).ToArgb())
                Assert.True({ .ZoomN, .ZoomP, .TurnLeft, .TurnRight, .AngleAdust, .MeasureA, .MeasureR, .MeasureS, .MeasureX, .MeasureY, .MeasureClear, .LineColorSet, .CharacterColorSet, .BackColorChange, .ClipCopy}.All(Function(b) b.Enabled))
                Assert.True({ .mnuZoom, .画像の回転RToolStripMenuItem, .Measure}.All(Function(m) m.Enabled))
                ' The file is not kept open.
                IO.File.Delete(bmp)

                ' The toolbar button opens the same file dialog, so the same Choose answer is
                ' queued before the click.
                ui.Expect(Ui.Choose(.OpenFileDialog1, jpg))
                .OpenTool.PerformClick()
                Assert.Equal("open.jpg", .LabelFileName.Text)
                Assert.Equal(jpg, .mnRecent.DropDownItems(0).Text)
            End With
            ' An empty Seen means every dialog got an expected answer and none threw.
            Assert.Empty(ui.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub CancelledOpenOrAFileThatIsNoImageLeavesTheWindowAsItWas()
        ' The content is plain text, so loading it as an image fails despite the .jpg name.
        Dim notImage As String = IO.Path.Combine(IO.Path.GetTempPath(), "imagemeasure-tests", "text.jpg")
        IO.File.WriteAllText(notImage, "not an image")

        Using ui As New Ui()
            ui.Start()
            ' The first open is cancelled by closing the dialog; the second chooses the file, and
            ' its error box gets Message.
            ui.Expect(AddressOf Ui.Close)
            ui.Form.OpenToolStripMenuItem.PerformClick()
            ui.Expect(Ui.Choose(ui.Form.OpenFileDialog1, notImage), ui.Message())
            ui.Form.OpenToolStripMenuItem.PerformClick()

            ' A single entry means the cancelled open showed no message.
            Assert.Equal({"画像ファイルを開けません。" & vbCrLf & notImage}, ui.Seen)
            With ui.Form
                Assert.Equal("", .LabelFileName.Text)
                Assert.True(.Label1.Visible)
                Assert.False(.PictureBox1.Visible)
                Assert.False(.Measure.Enabled)
                Assert.Equal(0, .mnRecent.DropDownItems.Count)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub RecentFilesListTheFiveNewestOnceAndReopenOnClick()
        ' Index n holds recent(n+1).bmp.
        Dim pictures As String() = Enumerable.Range(1, 6).Select(Function(n) Ui.Picture("recent" & n & ".bmp")).ToArray()

        Using ui As New Ui()
            ui.Start()
            For Each picture In pictures
                ui.Open(picture)
            Next
            ' Reopening recent4 moves it to the top without a duplicate, and recent1, the oldest,
            ' drops out, leaving indices 3, 5, 4, 2, 1.
            ui.Open(pictures(3))

            Dim items = ui.Form.mnRecent.DropDownItems
            Assert.Equal({pictures(3), pictures(5), pictures(4), pictures(2), pictures(1)}, items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
            ' The last item, recent2, opens and moves to the top of the list read again through
            ' items.
            items(4).PerformClick()
            Assert.Equal("recent2.bmp", ui.Form.LabelFileName.Text)
            Assert.Equal(pictures(1), items(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CalibrationSetsTheScaleOfTheCurrentModeFromTheReferenceLine()
        ' The picture is 400 x 300 and the trial dialog is already closed.
        Using ui As Ui = Ui.WithPicture()
            ui.Form.ZoomP.PerformClick()
            ' Calibration then writes this mode's Scale2 and ScaleY2 and leaves Scale1 as it was.
            ui.Form.マイクロスコープ2ToolStripMenuItem.PerformClick()

            ui.Form.スケールの調整ToolStripMenuItem.PerformClick()
            Assert.True(ui.Form.スケールの調整ToolStripButton.Checked)
            ' The first click starts the reference line; the length dialog opens on the second, so
            ' its answer is queued in between.
            ui.Click(10, 20)
            ui.Expect(Sub(dialog)
                          CType(dialog, ImageMeasure.ScaleAdust).TextBox1.Text = "6"
                          CType(dialog, ImageMeasure.ScaleAdust).OK_Button.PerformClick()
                      End Sub)
            ' Traced: 130 - 10 = 120 screen pixels, divided by zoom 1.2 is 100 image pixels, and 6
            ' / 100 = 0.06.
            ui.Click(130, 20)

            ' 6 over 120 px at zoom 1.2 gives 0.06 a pixel of the image.
            Assert.Equal(0.06F, ui.Form.Scale2, 5)
            Assert.Equal(0.06F, ui.Form.ScaleY2, 5)
            Assert.Equal(0.06F, ui.Form.ScaleX, 5)
            ' The first mode's scale keeps the value it had.
            Assert.Equal(0.01133144F, ui.Form.Scale1)
            ' The tool turns itself off once calibration is done.
            Assert.False(ui.Form.スケールの調整ToolStripButton.Checked)
            Assert.Empty(ui.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub CalibrationRefusesANonNumericLengthAndCancelChangesNothing()
        Using ui As Ui = Ui.WithPicture()
            ' The toolbar button enters the same calibration state as the menu item.
            ui.Form.スケールの調整ToolStripButton.PerformClick()
            ui.Click(10, 20)
            ui.Expect(Sub(dialog)
                          Dim scaleAdust As ImageMeasure.ScaleAdust = CType(dialog, ImageMeasure.ScaleAdust)
                          scaleAdust.TextBox1.Text = "abc"
                          ' A non-numeric length shows an error box, answered by the queued
                          ' Message, and the dialog stays open so Cancel can still be pressed.
                          scaleAdust.OK_Button.PerformClick()
                          scaleAdust.TextBox1.Text = "6"
                          scaleAdust.Cancel_Button.PerformClick()
                      End Sub, ui.Message())
            ui.Click(130, 20)

            Assert.Equal({"長さを数値で入力してください。"}, ui.Seen)
            ' After Cancel, ScaleX still equals Scale1, so neither the current mode nor its scale
            ' changed.
            Assert.Equal(0.01133144F, ui.Form.Scale1)
            Assert.Equal(0.01133144F, ui.Form.ScaleX)
        End Using
    End Sub

End Class
