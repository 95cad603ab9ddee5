''' <summary>
''' The measuring tools and the view commands, clicked on the 400 x 300 test picture with scale 1
''' (one unit a pixel) in the first scale mode.
''' </summary>
Public Class MeasureTests

    ''' <summary>
    ''' Selects the tool, then clicks each point in turn at picture coordinates.
    ''' </summary>
    Private Shared Sub Clicks(ByVal ui As Ui, ByVal tool As ToolStripItem, ByVal ParamArray points() As Point)
        tool.PerformClick()
        For Each p In points
            ui.Click(p.X, p.Y)
        Next
    End Sub

    ''' <summary>
    ''' ARGB integers let drawn pixels be compared as plain numbers.
    ''' </summary>
    Private Shared ReadOnly Red As Integer = Color.Red.ToArgb(), Blue As Integer = Color.Blue.ToArgb(), White As Integer = Color.White.ToArgb(), Black As Integer = Color.Black.ToArgb()

    Private Shared Function Drawn(ByVal ui As Ui, ByVal x As Integer, ByVal y As Integer) As Integer
        Return ui.Shown().GetPixel(x, y).ToArgb()
    End Function

    <Fact>
    Public Sub HorizontalLengthDrawsTheDimensionWithItsValue()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ui.Form.Unit.SelectedIndex = 1
            ' The end points are given right first, and the length still comes out as 200.
            ' (60,200) lies on the dimension line, and (20,150) on the extension line from
            ' (20,100) down to y = 200.
            Clicks(ui, ui.Form.水平方向の計測ToolStripMenuItem, New Point(220, 100), New Point(20, 100), New Point(120, 200))
            Assert.Equal("200.00", ui.Form.W)
            Assert.Equal(Red, Drawn(ui, 60, 200))
            Assert.Equal(Red, Drawn(ui, 20, 150))
            Assert.False(ui.Form.MeasureX.Checked)

            ' Under 50 px the arrows point inward from outside, on a line that runs on past both ends.
            ui.Form.Unit.SelectedIndex = 0
            ' The points are 30 px apart. (292,280) lies left of the left end at 300, so it is red
            ' only if the line runs past that end.
            Clicks(ui, ui.Form.MeasureX, New Point(300, 250), New Point(330, 250), New Point(310, 280))
            Assert.Equal("30.000", ui.Form.W)
            Assert.Equal(Red, Drawn(ui, 292, 280))

            ' Each extension line starts at its own clicked point, whichever of the two is right.
            Clicks(ui, ui.Form.MeasureX, New Point(380, 20), New Point(340, 60), New Point(360, 100))
            Assert.Equal(Red, Drawn(ui, 380, 40))
            Assert.Equal(White, Drawn(ui, 340, 40))
        End Using
    End Sub

    <Fact>
    Public Sub VerticalLengthDrawsTheDimensionWithItsValue()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ' (300,60) lies on the dimension line at x = 300, and (200,20) on the extension line
            ' from (30,20) across to it.
            Clicks(ui, ui.Form.MeasureY, New Point(30, 220), New Point(30, 20), New Point(300, 120))
            Assert.Equal("200.000", ui.Form.W)
            Assert.Equal(Red, Drawn(ui, 300, 60))
            Assert.Equal(Red, Drawn(ui, 200, 20))

            ' The points are only 40 px apart, so (380,50), above the upper end at 140, is on the
            ' line that runs past that end.
            Clicks(ui, ui.Form.垂直方向の計測ToolStripMenuItem, New Point(360, 100), New Point(360, 140), New Point(380, 120))
            Assert.Equal("40.000", ui.Form.W)
            Assert.Equal(Red, Drawn(ui, 380, 50))

            ' Each extension line starts at its own clicked point, whichever of the two is lower.
            Clicks(ui, ui.Form.MeasureY, New Point(100, 280), New Point(60, 240), New Point(150, 260))
            Assert.Equal(Red, Drawn(ui, 80, 240))
            Assert.Equal(White, Drawn(ui, 80, 280))
        End Using
    End Sub

    <Fact>
    Public Sub SlantedLengthScalesEachAxisAndTakesTheTextClickOnTheEndPoint()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ' The dimension line runs parallel to the measured one, through the text click.
            Clicks(ui, ui.Form.MeasureS, New Point(0, 100), New Point(100, 100), New Point(110, 60))
            Assert.Equal("100.000", ui.Form.W)
            Assert.Equal(Red, Drawn(ui, 10, 60))

            ' A text click on the end point itself is taken as no offset.
            Clicks(ui, ui.Form.斜面の測定ToolStripMenuItem, New Point(300, 250), New Point(330, 210), New Point(330, 210))
            Assert.Equal("50.000", ui.Form.W)
            Assert.Equal(0, ui.Form.B)
        End Using
    End Sub

    <Fact>
    Public Sub AngleDrawsTheArcBetweenTwoLinesWithItsDegrees()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ' The first line is horizontal and the second rises at 45°. The fifth click places the
            ' arc and the text.
            Clicks(ui, ui.Form.MeasureA, New Point(10, 100), New Point(90, 100), New Point(10, 10), New Point(90, 90), New Point(60, 80))
            Assert.Equal("45°", ui.Form.W)
            Assert.Equal(Red, Drawn(ui, 95, 100))
            Assert.False(ui.Form.MeasureA.Checked)

            ' The second line runs 25 across and 50 up, and atan(50 / 25) = 63.435° from the
            ' horizontal first line.
            Clicks(ui, ui.Form.角度の測定ToolStripMenuItem, New Point(390, 250), New Point(340, 250), New Point(340, 150), New Point(315, 200), New Point(370, 240))
            Assert.Equal("63.435°", ui.Form.W)
        End Using
    End Sub

    <Fact>
    Public Sub ArcRadiusFromThreePointsDrawsTheCircleAndItsCentre()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ' The three points lie on the circle with centre (10,10) and radius 10.
            Clicks(ui, ui.Form.MeasureR, New Point(0, 10), New Point(10, 0), New Point(20, 10))
            Assert.Equal("10", ui.Form.W)

            ' Centre (300,200) and radius 50: (250,200) is the circle's leftmost point, and
            ' (300,197) is next to the centre mark.
            Clicks(ui, ui.Form.点による円弧の測定ToolStripMenuItem, New Point(300, 150), New Point(350, 200), New Point(300, 250))
            Assert.Equal("50", ui.Form.W)
            Assert.Equal(Red, Drawn(ui, 250, 200))
            Assert.Equal(Red, Drawn(ui, 300, 197))
            Assert.False(ui.Form.MeasureR.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ScaleModesSetTheScaleAndKeepMenuAndComboInStep()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            With ui.Form
                .マイクロスコープ2ToolStripMenuItem.PerformClick()
                Assert.Equal({False, True, False}, { .マイクロスコープ1ToolStripMenuItem.Checked, .マイクロスコープ2ToolStripMenuItem.Checked, .スキャナーToolStripMenuItem.Checked})
                ' The combo's index is zero-based, so the second menu mode is index 1.
                Assert.Equal(1, .ScaleSelect.SelectedIndex)
                Assert.Equal(0.01133F, .ScaleX)

                .ScaleSelect.SelectedIndex = 2
                Assert.Equal({False, False, True}, { .マイクロスコープ1ToolStripMenuItem.Checked, .マイクロスコープ2ToolStripMenuItem.Checked, .スキャナーToolStripMenuItem.Checked})
                Assert.Equal(0.05F, .ScaleY)
                ' ScaleN counts from 1, so combo index 2 is mode 3.
                Assert.Equal(3, .ScaleN)

                .マイクロスコープ1ToolStripMenuItem.PerformClick()
                Assert.Equal(0, .ScaleSelect.SelectedIndex)
                ' Mode 1 is back to the scale of 1 that the test picture was opened with.
                Assert.Equal(1.0F, .ScaleX)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub RotatingTurnsTheImageAQuarterEachWay()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ui.Form.TurnLeft.PerformClick()
            ' A left turn maps (x,y) to (y, 399 − x), so the blue rectangle's x 50–250 and y
            ' 50–150 become x 50–150 and y 149–349.
            Assert.Equal(New Size(300, 400), ui.Shown().Size)
            ' The blue rectangle's corner at (50,50) turns to the lower left.
            Assert.Equal(Blue, Drawn(ui, 55, 345))
            ' This undoes the left turn, and the four right turns after it bring the picture back
            ' to where it was.
            ui.Form.画像の右回転ToolStripMenuItem.PerformClick()

            For turn As Integer = 1 To 4
                ui.Form.TurnRight.PerformClick()
            Next
            Assert.Equal(New Size(400, 300), ui.Shown().Size)
            Assert.Equal(Blue, Drawn(ui, 55, 55))
            ' (45,45) lies just outside the rectangle's corner, so white there shows that the
            ' picture did not shift.
            Assert.Equal(White, Drawn(ui, 45, 45))
        End Using
    End Sub

    <Fact>
    Public Sub LevellingTurnsTheImageByTheReferenceLine()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ui.Form.BackColorBlack.PerformClick()
            Clicks(ui, ui.Form.AngleAdust, New Point(50, 50), New Point(250, 150))
            ' The top edge of the blue rectangle now runs along its diagonal, about 26.6 degrees.
            Assert.Equal(New Size(493, 449), ui.Shown().Size)
            Assert.Equal(Black, Drawn(ui, 2, 2))
        End Using
    End Sub

    <Fact>
    Public Sub ZoomKeepsMeasuredValuesInRealUnits()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ui.Form.ZoomP.PerformClick()
            ui.Form.画像の拡大ToolStripMenuItem.PerformClick()
            ' Two zoom steps of 1.2 give m_scale 1.44, and 400 × 1.44 = 576, 300 × 1.44 = 432.
            Assert.Equal(New Size(576, 432), ui.Shown().Size)
            Assert.Equal(ui.Shown().Size, ui.Form.PictureBox1.ClientSize)
            Clicks(ui, ui.Form.MeasureX, New Point(72, 144), New Point(360, 144), New Point(200, 300))
            ' The clicks are 288 px apart on the zoomed image, and 288 / 1.44 = 200.
            Assert.Equal("200.000", ui.Form.W)

            ui.Form.ZoomN.PerformClick()
            ui.Form.画像の縮小ToolStripMenuItem.PerformClick()
            ' Two zoom-out steps of 0.8 give 1.44 × 0.64 = 0.9216, and 400 × 0.9216 ≈ 369, 300 ×
            ' 0.9216 ≈ 276.
            Assert.Equal(New Size(369, 276), ui.Shown().Size)
        End Using
    End Sub

    <Fact>
    Public Sub LineAndTextColoursAreTheChosenOnes()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ui.Form.LineBlue.PerformClick()
            ui.Form.CharacterYello.PerformClick()
            ' Each colour menu acts as one group, with only the last chosen item checked.
            Assert.Equal({False, False, False, False, True}, {ui.Form.LineWhite.Checked, ui.Form.LineYello.Checked, ui.Form.LineRed.Checked, ui.Form.LineBlack.Checked, ui.Form.LineBlue.Checked})
            Assert.Equal({False, True, False, False, False}, {ui.Form.CharacterWhite.Checked, ui.Form.CharacterYello.Checked, ui.Form.CharacterRed.Checked, ui.Form.CharacterBlack.Checked, ui.Form.CharacterBlue.Checked})

            Clicks(ui, ui.Form.MeasureX, New Point(20, 200), New Point(220, 200), New Point(120, 250))
            Assert.Equal(Blue, Drawn(ui, 60, 250))
            ' Searches an 80 x 20 area near the text click for any yellow pixel, so the exact
            ' glyph positions do not matter.
            Dim text = From x In Enumerable.Range(100, 80), y In Enumerable.Range(230, 20) Where Drawn(ui, x, y) = Color.Yellow.ToArgb()
            Assert.NotEmpty(text)
        End Using
    End Sub

    <Fact>
    Public Sub ClearShowsTheImageWithoutWhatWasDrawn()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            Clicks(ui, ui.Form.MeasureX, New Point(20, 200), New Point(220, 200), New Point(120, 250))
            Assert.Equal(Red, Drawn(ui, 60, 250))
            ui.Form.計測の消去ToolStripMenuItem.PerformClick()
            ' The pixel that was red on the dimension line is back to the picture's white.
            Assert.Equal(White, Drawn(ui, 60, 250))
        End Using
    End Sub

    <Fact>
    Public Sub CopyPutsTheShownImageOnTheClipboard()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            Clicks(ui, ui.Form.MeasureX, New Point(20, 200), New Point(220, 200), New Point(120, 250))
            ' Text is put on the clipboard first, so ContainsText being false shows that the copy
            ' replaced it.
            Clipboard.SetText("text")
            ui.Form.ClipCopy.PerformClick()
            ' Mono's clipboard holds the image but hands out no copy of it, even to this process.
            Assert.True(Clipboard.ContainsImage())
            Assert.False(Clipboard.ContainsText())
        End Using
    End Sub

    <Fact>
    Public Sub PointerShowsItsPositionAndARightClickCancelsTheTool()
        Using ui As Ui = Ui.WithPicture(Ui.UnitScale)
            ui.Form.ZoomP.PerformClick()
            ui.Move(240, 120)
            ' After one zoom step of 1.2, the pointer at (240,120) reads 240 / 1.2 = 200 and 120 /
            ' 1.2 = 100.
            Assert.Equal("X200", ui.Form.ToolStripStatusLabelX.Text)
            Assert.Equal("Y100", ui.Form.ToolStripStatusLabelY.Text)

            Clicks(ui, ui.Form.MeasureS, New Point(20, 20))
            ui.Move(150, 250)
            ' XB and YB hold the pointer at the zoomed coordinates as given, not divided by the
            ' zoom.
            Assert.Equal(New Single() {150, 250}, {ui.Form.XB, ui.Form.YB})
            ui.Click(150, 250, MouseButtons.Right)
            Assert.False(ui.Form.MeasureS.Checked)
            Assert.Equal("", ui.Form.MsgText.Text)
            ui.Click(100, 100)
            ' The click after the cancel leaves PointSet at 1, and the line that followed the
            ' pointer left nothing at (150,250).
            Assert.Equal(1, ui.Form.PointSet)
            Assert.Equal(White, Drawn(ui, 150, 250))
        End Using
    End Sub

End Class
