' Sets up the image-measuring form and provides its tool actions: the Load handler reads the
' stored trial key, window geometry and per-device scale factors from the registry, and can open a
' file named on the command line. The menu items and toolbar buttons share handlers that switch
' measuring modes, zoom, rotate the image, or pick line and text colors. Each measuring handler
' sets its own flag, resets PointSet to 0 and clears the point coordinates, so later mouse
' handling starts counting points from scratch. Rotate and Magnify each return a new Bitmap and
' leave Source untouched.
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Partial Public Class ImageMeasure
    Inherits System.Windows.Forms.Form

    Private Sub ImageMeasure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Keysav As String
        Dim StartDay, TodayDate As Object
        Dim sP As Integer

        ' PI is worked out as four times atan(1), which is π, and is kept for use elsewhere in the
        ' class.
        PI = Math.Atan(1) * 4
        ' A missing registry value compares equal to Nothing, so a first run falls through to the
        ' zero default instead of failing in CLng.
        If My.Computer.Registry.GetValue(KeyName, "ProductID1", Nothing) = Nothing Then
            ProductID1 = 0
        Else
            ProductID1 = CLng(My.Computer.Registry.GetValue(KeyName, "ProductID1", Nothing))
        End If

        If My.Computer.Registry.GetValue(KeyName, "ProductID2", Nothing) = Nothing Then
            ProductID2 = 0
        Else
            ProductID2 = CLng(My.Computer.Registry.GetValue(KeyName, "ProductID2", Nothing))
        End If
        ' A zero ID means nothing has been stored yet, so both IDs are generated now from the
        ' current date and time and written back; every later start reads these same values.
        If ProductID1 = 0 Then
            ProductID1 = CDbl(Format(Today, "yyyyMMdd")) - 19600805
            ProductID2 = Format(TimeOfDay, "sshh") & "01"
            My.Computer.Registry.SetValue(KeyName, "ProductID1", ProductID1)
            My.Computer.Registry.SetValue(KeyName, "ProductID2", ProductID2)
        End If
        ' If the stored ID gives a number below the fixed threshold, the error box is shown and
        ' End stops the whole application at once, before any window setup runs.
        If ProductID1 + 19600805 < 20090805 Then
            Keysav = MsgBox("プロダクトIDエラー", MsgBoxStyle.Critical, "NcChecker エラー")
            End
        End If
        If My.Computer.Registry.GetValue(KeyName, "KeyNumber", Nothing) = Nothing Then
            KeyNumber = 0
        Else
            KeyNumber = CLng(My.Computer.Registry.GetValue(KeyName, "KeyNumber", Nothing))
        End If
        ' A KeyNumber that does not match the value derived from ProductID2 means the trial dialog
        ' is shown; a matching key skips the block entirely.
        If KeyNumber <> (ProductID2 + 1790261) / 2 Then
            ' Str$ puts a leading space before a positive number, which is why the Mid$ calls
            ' below start at 2 for the year, 6 for the month and 8 for the day.
            StartDay = Str$(ProductID1 + 19600805)
            ' Thirty is added to the day part and DateSerial carries any overflow into the next
            ' month, so a day value of 20 becomes 50 and lands in the following month.
            TodayDate = DateSerial(Mid$(CStr(StartDay), 2, 4), Mid$(CStr(StartDay), 6, 2), Mid$(CStr(StartDay), 8) + 30)
            ' DateString has the MM-dd-yyyy form, so the year is at 7, the month at 1 and the day
            ' at 4; this rebuilds today's date with the time removed.
            LastDay = DateSerial(Mid(DateString, 7, 4), Mid(DateString, 1, 2), Mid(DateString, 4, 2))
            ' LastDay is reused for the count of days from today up to the deadline, so zero or
            ' less means the period has ended.
            LastDay = DateDiff(DateInterval.Day, CDate(LastDay), CDate(TodayDate))
            KeyNo.Label4.Text = Str$(ProductID1) & " -" & Str$(ProductID2)
            If LastDay <= 0 Then
                KeyNo.Label5.Text = "試用期限が切れています。"
            Else
                KeyNo.Label5.Text = "試用期間はあと" & Str$(LastDay) & "日です。"
            End If
            ' Button1 on KeyNo is disabled before the dialog opens, and ShowDialog is modal, so
            ' the rest of Load waits until the dialog is closed.
            KeyNo.Button1.Enabled = False
            KeyNo.ShowDialog()
        End If

        ' The saved window position and size are used when present; otherwise the form starts at
        ' 100,100 with a size of 900 by 600.
        If My.Computer.Registry.GetValue(KeyName, "Left", Nothing) = Nothing Then
            Me.Left = 100
        Else
            Me.Left = CInt(My.Computer.Registry.GetValue(KeyName, "Left", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "Top", Nothing) = Nothing Then
            Me.Top = 100
        Else
            Me.Top = CInt(My.Computer.Registry.GetValue(KeyName, "Top", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "Width", Nothing) = Nothing Then
            Me.Width = 900
        Else
            Me.Width = CInt(My.Computer.Registry.GetValue(KeyName, "Width", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "Height", Nothing) = Nothing Then
            Me.Height = 600
        Else
            Me.Height = CInt(My.Computer.Registry.GetValue(KeyName, "Height", Nothing))
        End If

        ' Each of the three devices has its own X and Y scale pair; these defaults apply only when
        ' the registry has no saved value, and ScaleSet later copies one pair into ScaleX and
        ' ScaleY.
        If My.Computer.Registry.GetValue(KeyName, "Scale1", Nothing) = Nothing Then
            Scale1 = 0.01133144
        Else
            Scale1 = CSng(My.Computer.Registry.GetValue(KeyName, "Scale1", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "ScaleY1", Nothing) = Nothing Then
            ScaleY1 = 0.01133144
        Else
            ScaleY1 = CSng(My.Computer.Registry.GetValue(KeyName, "ScaleY1", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "Scale2", Nothing) = Nothing Then
            Scale2 = 0.01133
        Else
            Scale2 = CSng(My.Computer.Registry.GetValue(KeyName, "Scale2", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "ScaleY2", Nothing) = Nothing Then
            ScaleY2 = 0.01133
        Else
            ScaleY2 = CSng(My.Computer.Registry.GetValue(KeyName, "ScaleY2", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "Scale3", Nothing) = Nothing Then
            Scale3 = 0.05
        Else
            Scale3 = CSng(My.Computer.Registry.GetValue(KeyName, "Scale3", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "ScaleY3", Nothing) = Nothing Then
            ScaleY3 = 0.05
        Else
            ScaleY3 = CSng(My.Computer.Registry.GetValue(KeyName, "ScaleY3", Nothing))
        End If
        If My.Computer.Registry.GetValue(KeyName, "ScaleN", Nothing) = Nothing Then
            ScaleN = 1
        Else
            ScaleN = CInt(My.Computer.Registry.GetValue(KeyName, "ScaleN", Nothing))
        End If
        ' Entries are passed from RecentFile5 down to RecentFile1, so RecentFile1 is the last one
        ' handed to UpdateRecentFiles.
        If My.Settings.RecentFile5 <> "" Then UpdateRecentFiles(My.Settings.RecentFile5)
        If My.Settings.RecentFile4 <> "" Then UpdateRecentFiles(My.Settings.RecentFile4)
        If My.Settings.RecentFile3 <> "" Then UpdateRecentFiles(My.Settings.RecentFile3)
        If My.Settings.RecentFile2 <> "" Then UpdateRecentFiles(My.Settings.RecentFile2)
        If My.Settings.RecentFile1 <> "" Then UpdateRecentFiles(My.Settings.RecentFile1)
        Unit.SelectedIndex = 0
        UN = 0
        ' This must come after the scale pairs are loaded, because ScaleSet copies the pair
        ' selected by ScaleN into ScaleX and ScaleY.
        ScaleSet(ScaleN)
        ' All image-dependent commands start disabled while no image is loaded.
        ZoomN.Enabled = False
        ZoomP.Enabled = False
        mnuZoom.Enabled = False
        TurnLeft.Enabled = False
        TurnRight.Enabled = False
        AngleAdust.Enabled = False
        画像の回転RToolStripMenuItem.Enabled = False
        Measure.Enabled = False
        MeasureA.Enabled = False
        MeasureR.Enabled = False
        MeasureS.Enabled = False
        MeasureX.Enabled = False
        MeasureY.Enabled = False
        MeasureClear.Enabled = False
        LineColorSet.Enabled = False
        CharacterColorSet.Enabled = False
        ' Calling the red handlers directly sets the default line and text colors and their check
        ' marks, the same as if the user had chosen red.
        LineRed_Click(sender, e)
        CharacterRed_Click(sender, e)
        BackColorChange.Enabled = False
        ClipCopy.Enabled = False
        UNDO.Enabled = False
        PictureBox1.Visible = False
        ' The placeholder label is centered horizontally, with its top one label height above the
        ' panel's vertical middle.
        With Label1
            .Left = (PN1.Width / 2) - (.Width / 2)
            .Top = (PN1.Height / 2) - .Height
            .Visible = True
        End With
        ' When the program is started with an argument, it is taken as a file path and opened at
        ' once.
        If Command() <> "" Then
            FileName = Command()
            ' A path wrapped in double quotes has them removed: for the 10-character text
            ' "C:\a.jpg" with its quotes, sP is 1 and Mid takes 8 characters from position 2, the
            ' bare path.
            sP = InStr(FileName, Chr(34))
            If sP > 0 Then FileName = Mid(FileName, sP + 1, Len(FileName) - 2)
            FileOpen()
        End If

    End Sub

    Private Sub TurnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TurnRight.Click
        画像の右回転ToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub TurnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TurnLeft.Click
        画像の左回転ToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub 画像の右回転ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画像の右回転ToolStripMenuItem.Click
        ' RotateFlip changes m_image in place, so the rotation stays in effect for everything
        ' drawn afterwards; DrawImage then shows the result.
        m_image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        DrawImage()
    End Sub

    Private Sub 画像の左回転ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画像の左回転ToolStripMenuItem.Click
        m_image.RotateFlip(RotateFlipType.Rotate270FlipNone)
        DrawImage()
    End Sub

    ''' <summary>
    ''' Sets the flag and resets PointSet so the next clicks are read as the reference line for the
    ''' angle adjustment.
    ''' </summary>
    Private Sub AngleAdust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AngleAdust.Click
        AngleAdustFlag = True
        PointSet = 0
        AngleAdust.Checked = True
        MsgText.Text = "基準線:  1点目を指定してください。"
    End Sub

    ''' <summary>
    ''' Returns a new bitmap holding Source turned by Degree, with the uncovered corners filled with
    ''' BackColor; the bitmap is enlarged so the whole rotated image fits, and the caller owns it.
    ''' </summary>
    Private Overloads Function Rotate(ByVal Source As Image, _
                            ByVal Degree As Integer, _
                            ByVal BackColor As Color) As Image
        Dim bmp As Bitmap
        Dim g As Graphics
        Dim mtrx As Matrix
        Dim iNewWidth, iNewHeight As Integer
        Dim sngAdjustXBase As Single
        Dim tmpImage As Image

        If IsNothing(Source) Then
            Throw New NullReferenceException("Sourceに値が設定されていません。")
        End If

        ' A negative angle becomes the same turn in the other direction: -30 becomes 360 - 30 =
        ' 330.
        If Degree < 0 Then
            Degree = 360 - ((0 - Degree) Mod 360)
        End If

        'Source自身を回転させないように一旦クローン操作を行う
        tmpImage = Source.Clone

        'Degreeが90以上の場合、事前に90度単位で回転させておき行列計算時の
        'Degreeが極力小さくなるよう計算を省略する
        Select Case Degree \ 90 Mod 4
            ' Here \ binds tighter than Mod, so the case is (Degree \ 90) Mod 4; for 330 that is
            ' 3, giving a 270 turn by RotateFlip and a leftover of 330 Mod 90 = 60 for the matrix.
            Case 1
                tmpImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Degree = Degree Mod 90
            Case 2
                tmpImage.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Degree = Degree Mod 90
            Case 3
                tmpImage.RotateFlip(RotateFlipType.Rotate270FlipNone)
                Degree = Degree Mod 90
        End Select

        ' With the leftover angle below 90, sine and cosine are not negative; turning clockwise
        ' moves the bottom-left corner left by Height times sin, and this value is the shift used
        ' to bring it back.
        sngAdjustXBase = CSng(tmpImage.Height * Math.Sin(ToRadian(Degree)))

        ' The bounding box of the turned image: for 100 by 50 at 30 degrees, the shift is 25, the
        ' width is 86.6 + 25 = 112 after rounding, and the height is 43.3 + 50 = 93.
        iNewWidth = CInt((tmpImage.Width * Math.Cos(ToRadian(Degree))) + sngAdjustXBase)
        iNewHeight = CInt((tmpImage.Height * Math.Cos(ToRadian(Degree))) + (tmpImage.Width * Math.Sin(ToRadian(Degree))))

        '回転後の画像を格納するための変数
        bmp = New Bitmap(iNewWidth, iNewHeight)

        '描画するGraphicsオブジェクトの取得
        g = Graphics.FromImage(bmp)

        '回転処理用のMatrixオブジェクトの生成
        mtrx = New Matrix

        '背景色で塗りつぶしておく
        g.FillRectangle(New SolidBrush(BackColor), bmp.GetBounds(GraphicsUnit.Pixel))

        '回転の中心からイメージを描画すると回転後の見た目は右へシフトする
        '右へシフトさせたままだと描画領域の長方形に収まらない(描画領域を削って表示)
        'そこで描画中心点を逆方向に移動する事で辻褄を合わせる
        mtrx.Translate(sngAdjustXBase, 0)
        ' Rotate adds to the matrix so that each point is turned first and then shifted right by
        ' sngAdjustXBase, which keeps the turned image inside the new bitmap.
        mtrx.Rotate(Degree)

        'Matrixオブジェクトをすると、現在のGraphicsの座標系を変換する
        '意図する(=視覚的)座標を表す場合もあるし、現在の座標系から相対的に移動
        'する事も可能。引数の指定の仕方次第で変わる。無指定は上書き。
        '事実上、GraphicsにMatrixを代入する、というのが相応しいのかもしれない
        g.Transform = mtrx

        'いつものように描画
        g.DrawImage(tmpImage, New Point(0, 0))

        ' The Graphics, the Matrix and the working clone are freed here; only the returned bitmap
        ' lives on.
        g.Dispose()
        mtrx.Dispose()
        tmpImage.Dispose()
        Return bmp
    End Function

    ''' <summary>
    ''' Turns degrees into radians: 90 gives π/2.
    ''' </summary>
    Private Shared Function ToRadian(ByVal Degrees As Double) As Double
        Return Math.PI / 180.0# * Degrees
    End Function

    ''' <summary>
    ''' Returns a new bitmap scaled by Rate using the given interpolation mode; Source itself is not
    ''' changed.
    ''' </summary>
    Private Function Magnify(ByVal Source As Image, _
                            ByVal Rate As Double, _
                            Optional ByVal Quality As InterpolationMode = InterpolationMode.HighQualityBicubic) As Image
        Dim dst As Bitmap
        Dim g As Graphics
        Dim area As Rectangle

        If IsNothing(Source) Then
            Throw New NullReferenceException("Sourceに値が設定されていません。")
        End If

        'イメージ処理して縮小した場合にサイズが0以下にならないかを確認
        If CInt(Source.Size.Width * Rate) <= 0 OrElse _
            CInt(Source.Size.Height * Rate) <= 0 Then
            ' Rejects a Rate that would round either side down to zero: a 640 by 480 image at
            ' 0.001 gives 0.64, rounded to 1, and 0.48, rounded to 0, so it throws.
            Throw New ArgumentException("処理後の画像のサイズが0以下になります。Rateには十分大きな値を指定してください。")
        End If

        '元イメージのサイズに倍率を掛けて処理後のイメージサイズを計算する
        area.Width = CInt(Source.Size.Width * Rate)
        ' CInt rounds, so 640 by 480 at 0.5 gives exactly 320 by 240, while odd results may be off
        ' by up to half a pixel.
        area.Height = CInt(Source.Size.Height * Rate)

        dst = New Bitmap(area.Width, area.Height)
        g = Graphics.FromImage(dst)

        '描画品質の設定
        g.InterpolationMode = Quality
        '縮小描画
        g.DrawImage(Source, area)

        g.Dispose()
        ' Only the Graphics is freed; the caller owns the returned bitmap.
        Return dst
    End Function

    Private Sub マイクロスコープ1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles マイクロスコープ1ToolStripMenuItem.Click
        ' The three device menu items differ only in the number passed to ScaleSet: 1, 2 or 3.
        ScaleSet(1)
    End Sub

    Private Sub マイクロスコープ2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles マイクロスコープ2ToolStripMenuItem.Click
        ScaleSet(2)

    End Sub

    Private Sub スキャナーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles スキャナーToolStripMenuItem.Click
        ScaleSet(3)
    End Sub

    ''' <summary>
    ''' Selects device N: checks its menu item and unchecks the other two, copies that device's
    ''' scale pair into ScaleX and ScaleY, and syncs the combo box; for an N other than 1 to 3, only
    ''' ScaleN changes.
    ''' </summary>
    Public Sub ScaleSet(ByVal N As Integer)
        Select Case N
            Case 1
                マイクロスコープ1ToolStripMenuItem.Checked = True
                マイクロスコープ2ToolStripMenuItem.Checked = False
                スキャナーToolStripMenuItem.Checked = False
                ScaleX = Scale1
                ScaleY = ScaleY1
                ' Setting SelectedIndex raises SelectedIndexChanged when the index actually
                ' changes, which calls ScaleSet once more with the same N and repeats these same
                ' assignments.
                ScaleSelect.SelectedIndex = 0
            Case 2
                マイクロスコープ2ToolStripMenuItem.Checked = True
                マイクロスコープ1ToolStripMenuItem.Checked = False
                スキャナーToolStripMenuItem.Checked = False
                ScaleX = Scale2
                ScaleY = ScaleY2
                ScaleSelect.SelectedIndex = 1
            Case 3
                スキャナーToolStripMenuItem.Checked = True
                マイクロスコープ1ToolStripMenuItem.Checked = False
                マイクロスコープ2ToolStripMenuItem.Checked = False
                ScaleX = Scale3
                ScaleY = ScaleY3
                ScaleSelect.SelectedIndex = 2
        End Select
        ' ScaleN keeps the current device number so it can be reused by other code.
        ScaleN = N
    End Sub

    Private Sub スケールの調整ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles スケールの調整ToolStripMenuItem.Click
        ' Starts scale adjustment: the next two clicks, counted from PointSet 0, mark the
        ' reference length.
        ScaleAdustFlag = True
        PointSet = 0
        MsgText.Text = "基準長さ:  開始点を指定してください。"
        スケールの調整ToolStripButton.Checked = True
    End Sub

    ''' <summary>
    ''' The horizontal, vertical and slanted measuring handlers work the same way: they set one
    ''' flag, reset the point counter and clear the two end points.
    ''' </summary>
    Private Sub MeasureX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeasureX.Click
        MeasureXFlag = True
        PointSet = 0
        MeasureX.Checked = True
        MsgText.Text = "水平方向測定:  開始点を指定してください。"
        X1 = 0
        Y1 = 0
        X2 = 0
        Y2 = 0
    End Sub

    Private Sub MeasureY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeasureY.Click
        MeasureYFlag = True
        PointSet = 0
        MeasureY.Checked = True
        MsgText.Text = "垂直方向測定:  開始点を指定してください。"
        X1 = 0
        Y1 = 0
        X2 = 0
        Y2 = 0
    End Sub

    Private Sub MeasureS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeasureS.Click
        MeasureSFlag = True
        PointSet = 0
        MeasureS.Checked = True
        MsgText.Text = "斜め方向測定:  開始点を指定してください。"
        X1 = 0
        Y1 = 0
        X2 = 0
        Y2 = 0
    End Sub

    Private Sub 水平方向の計測ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 水平方向の計測ToolStripMenuItem.Click
        MeasureX_Click(sender, e)
    End Sub

    Private Sub 垂直方向の計測ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 垂直方向の計測ToolStripMenuItem.Click
        MeasureY_Click(sender, e)
    End Sub

    Private Sub 斜面の測定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 斜面の測定ToolStripMenuItem.Click
        MeasureS_Click(sender, e)
    End Sub

    Private Sub ScaleSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleSelect.SelectedIndexChanged
        ' The combo box index starts at 0 and devices start at 1, so index 0 selects device 1.
        ScaleSet(ScaleSelect.SelectedIndex + 1)
    End Sub

    Private Sub スケールの調整ToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles スケールの調整ToolStripButton.Click
        スケールの調整ToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ZoomN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZoomN.Click
        ' Zoom steps multiply the display scale and do not undo each other exactly: 1.0 times 0.8
        ' then 1.2 gives 0.96.
        m_scale = m_scale * 0.8
        DrawImage()
    End Sub

    Private Sub ZoomP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZoomP.Click
        m_scale = m_scale * 1.2
        DrawImage()
    End Sub

    Private Sub 画像の縮小ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画像の縮小ToolStripMenuItem.Click
        ZoomN_Click(sender, e)
    End Sub

    Private Sub 画像の拡大ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画像の拡大ToolStripMenuItem.Click
        ZoomP_Click(sender, e)
    End Sub

    Private Sub 角度の測定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 角度の測定ToolStripMenuItem.Click
        MeasureA_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Angle measuring needs two lines, so all four points X1..Y4 are cleared.
    ''' </summary>
    Private Sub MeasureA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeasureA.Click
        MeasureAFlag = True
        PointSet = 0
        MeasureA.Checked = True
        MsgText.Text = "角度測定:  直線1の開始点を指定してください。"
        X1 = 0
        Y1 = 0
        X2 = 0
        Y2 = 0
        X3 = 0
        Y3 = 0
        X4 = 0
        Y4 = 0
    End Sub

    ''' <summary>
    ''' The arc is measured from three points on it, so three point pairs are cleared.
    ''' </summary>
    Private Sub MeasureR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeasureR.Click
        MeasureRFlag = True
        PointSet = 0
        MeasureR.Checked = True
        MsgText.Text = "円弧測定:  円弧上の1点目を指定してください。"
        X1 = 0
        Y1 = 0
        X2 = 0
        Y2 = 0
        X3 = 0
        Y3 = 0
    End Sub

    Private Sub 点による円弧の測定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 点による円弧の測定ToolStripMenuItem.Click
        MeasureR_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Clearing is done only by calling DrawImage; no flags or points are reset here.
    ''' </summary>
    Private Sub MeasureClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeasureClear.Click
        DrawImage()
    End Sub

    Private Sub 計測の消去ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 計測の消去ToolStripMenuItem.Click
        MeasureClear_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each line color handler sets the main color, a second contrasting color and a matching pen,
    ''' checks its own item and unchecks the other four, so only one color is checked at a time.
    ''' </summary>
    Private Sub LineWhite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineWhite.Click
        LineColor = Color.White
        LineColor2 = Color.Yellow
        LinePen = Pens.White
        LineWhite.Checked = True
        LineYello.Checked = False
        LineRed.Checked = False
        LineBlack.Checked = False
        LineBlue.Checked = False
    End Sub

    Private Sub LineYello_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineYello.Click
        LineColor = Color.Yellow
        LineColor2 = Color.Blue
        LinePen = Pens.Yellow
        LineWhite.Checked = False
        LineYello.Checked = True
        LineRed.Checked = False
        LineBlack.Checked = False
        LineBlue.Checked = False
    End Sub

    Private Sub LineRed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineRed.Click
        LineColor = Color.Red
        LineColor2 = Color.Cyan
        LinePen = Pens.Red
        LineWhite.Checked = False
        LineYello.Checked = False
        LineRed.Checked = True
        LineBlack.Checked = False
        LineBlue.Checked = False
    End Sub

    Private Sub LineBlack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineBlack.Click
        LineColor = Color.Black
        LineColor2 = Color.White
        LinePen = Pens.Black
        LineWhite.Checked = False
        LineYello.Checked = False
        LineRed.Checked = False
        LineBlack.Checked = True
        LineBlue.Checked = False
    End Sub

    Private Sub LineBlue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineBlue.Click
        LineColor = Color.Blue
        LineColor2 = Color.Yellow
        LinePen = Pens.Blue
        LineWhite.Checked = False
        LineYello.Checked = False
        LineRed.Checked = False
        LineBlack.Checked = False
        LineBlue.Checked = True
    End Sub

    ''' <summary>
    ''' The text color handlers keep the same one-checked-item rule, but set only CharacterColor.
    ''' </summary>
    Private Sub CharacterWhite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CharacterWhite.Click
        CharacterColor = Color.White
        CharacterWhite.Checked = True
        CharacterYello.Checked = False
        CharacterRed.Checked = False
        CharacterBlack.Checked = False
        CharacterBlue.Checked = False
    End Sub

    Private Sub CharacterRed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CharacterRed.Click
        CharacterColor = Color.Red
        CharacterWhite.Checked = False
        CharacterYello.Checked = False
        CharacterRed.Checked = True
        CharacterBlack.Checked = False
        CharacterBlue.Checked = False
    End Sub

    Private Sub CharacterYello_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CharacterYello.Click
        CharacterColor = Color.Yellow
        CharacterWhite.Checked = False
        CharacterYello.Checked = True
        CharacterRed.Checked = False
        CharacterBlack.Checked = False
        CharacterBlue.Checked = False
    End Sub

    Private Sub CharacterBlack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CharacterBlack.Click
        CharacterColor = Color.Black
        CharacterWhite.Checked = False
        CharacterYello.Checked = False
        CharacterRed.Checked = False
        CharacterBlack.Checked = True
        CharacterBlue.Checked = False
    End Sub

    Private Sub CharacterBlue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CharacterBlue.Click
        CharacterColor = Color.Blue
        CharacterWhite.Checked = False
        CharacterYello.Checked = False
        CharacterRed.Checked = False
        CharacterBlack.Checked = False
        CharacterBlue.Checked = True
    End Sub

    ''' <summary>
    ''' The clipboard is emptied first, then the image currently in PictureBox1 is placed on it.
    ''' </summary>
    Private Sub ClipCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClipCopy.Click
        Clipboard.Clear()
        Clipboard.SetImage(PictureBox1.Image)
    End Sub

End Class
