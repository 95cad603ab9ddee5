' Handles mouse clicks on PictureBox1 for several click-driven tools: rotating the image to a
' drawn base line, drawing a pen line, setting the scale from a reference length, and drawing
' horizontal, vertical, oblique, angle and radius dimensions onto the picture's bitmap. Each tool
' has its own flag and shares the PointSet counter, which records how many points of the current
' tool have been taken, plus the coordinate fields X1–X5, Y1–Y5, XB, YB, XB2 and YB2. A left click
' stores the next point and advances PointSet, and the last click draws the result. A right click
' removes on-screen reversible preview lines and turns the tool off. Before a measurement is
' drawn, a copy of the bitmap is saved in Undo_image and UNDO is enabled.
Partial Public Class ImageMeasure
   Inherits System.Windows.Forms.Form


   Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick
      ' Drawing goes straight into the Image bitmap, not onto the screen, so the marks stay in the
      ' picture and need PictureBox1.Image to be set. The graphics object, font and brush are
      ' created on every click and disposed at the end of the handler.
      Dim g As Graphics = Graphics.FromImage(PictureBox1.Image)
      Dim brush As SolidBrush
      Dim f As New Font("MS UI Gothic", 14, FontStyle.Bold)
      brush = New SolidBrush(CharacterColor)

      '
      '   角度調整
      '
      If AngleAdustFlag = True Then
         ' The tool blocks below all follow one pattern. When PointSet is 0, the click becomes the
         ' first point. Each later click fills the next point and raises PointSet. The final click
         ' draws, then clears the tool's flag and its toolbar check state.
         If e.Button = Windows.Forms.MouseButtons.Left Then
            If PointSet = 0 Then
               X1 = e.X
               Y1 = e.Y
               ' XB and YB start at the first point. The right-click branch draws the reversible
               ' line from (X1, Y1) to (XB, YB), and a reversible (XOR) line drawn a second time
               ' over itself disappears.
               XB = X1
               YB = Y1
               MsgText.Text = "基準線:  2点目を指定してください。"
               PointSet = 1
            Else
               X2 = e.X
               Y2 = e.Y
               g.DrawLine(LinePen, X1, Y1, X2, Y2)
               MsgText.Text = ""

               ' Screen Y grows downward, so the divisor X1 - X2 flips the sign to measure the
               ' tilt with Y up. Example: (0,0) to (100,-100) gives -100/-100 = 1, so A is 45
               ' degrees.
               A = Math.Atan((Y2 - Y1) / (X1 - X2)) * 180 / PI
               ' The stored image is rotated by the measured tilt and shown again through
               ' DrawImage. The line drawn on g just before belongs to the old bitmap.
               m_image = Rotate(m_image, A, ImgBackColor)
               DrawImage()

               AngleAdust.Checked = False
               AngleAdustFlag = False
            End If
         End If
         If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Cancelling erases the preview line by drawing the same reversible line again, then
            ' turns the tool off.
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)
            MsgText.Text = ""

            AngleAdust.Checked = False
            AngleAdustFlag = False
         End If
      End If

      '
      '   ペン
      '
      If PenFlag = True Then
         If e.Button = Windows.Forms.MouseButtons.Left Then
            If PointSet = 0 Then
               X1 = e.X
               Y1 = e.Y
               XB = X1
               YB = Y1
               MsgText.Text = "ペン:  終点を指定してください。"
               PointSet = 1
            Else
               X2 = e.X
               Y2 = e.Y
               ' The pen line is drawn into the bitmap with LinePen. Refresh repaints the box so
               ' the new line shows straight away.
               g.DrawLine(LinePen, X1, Y1, X2, Y2)
               MsgText.Text = ""

               PictureBox1.Refresh()

               PenFlag = False
               Pen.Checked = False
            End If
         End If
         If e.Button = Windows.Forms.MouseButtons.Right Then
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)
            MsgText.Text = ""

            PenFlag = False
            Pen.Checked = False
         End If
      End If

      '
      '   スケール調整
      '
      If ScaleAdustFlag = True Then
         If e.Button = Windows.Forms.MouseButtons.Left Then
            If PointSet = 0 Then
               X1 = e.X
               Y1 = e.Y
               XB = X1
               YB = Y1
               MsgText.Text = "基準長さ:  終点を指定してください。"
               PointSet = 1
            Else
               X2 = e.X
               Y2 = e.Y
               MsgText.Text = ""

               ' The dialog opens modally only after both reference endpoints are stored in X1,
               ' Y1, X2 and Y2. The tool is switched off only after the dialog closes.
               ScaleAdust.ShowDialog()

               PictureBox1.Refresh()

               ScaleAdustFlag = False
               スケールの調整ToolStripButton.Checked = False
            End If
         End If
         If e.Button = Windows.Forms.MouseButtons.Right Then
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)
            MsgText.Text = ""

            ScaleAdustFlag = False
            スケールの調整ToolStripButton.Checked = False
         End If
      End If

      '
      '   水平方向測定
      '
      If MeasureXFlag = True Then
         If e.Button = Windows.Forms.MouseButtons.Left Then
            If PointSet = 0 Then
               X1 = e.X
               Y1 = e.Y
               XB = X1
               YB = Y1
               MsgText.Text = "水平方向測定:  終点を指定してください。"
               PointSet = 1
            ElseIf PointSet = 1 Then
               X2 = e.X
               Y2 = e.Y
               MsgText.Text = "水平方向測定:  記入位置を指定してください。"
               PointSet = 2
            Else
               ' L is the 10 px overshoot of the extension lines past the dimension line. It is
               ' negative when the placement click is above the first point, so the extension
               ' lines run upward to it.
               If Y1 > e.Y Then
                  L = -10
               Else
                  L = 10
               End If

               ' Orders the points so X1 <= X2, each Y staying with its X; the layout test and
               ' arrow directions below rely on X2 - X1 being non-negative. XB and YB are only
               ' scratch here.
               If X1 > X2 Then
                  XB = X2
                  X2 = X1
                  X1 = XB
                  YB = Y2
                  Y2 = Y1
                  Y1 = YB
               End If

               ' The bitmap is copied before any dimension is drawn, so UNDO can bring back the
               ' picture as it was before this measurement.
               Undo_image = New Bitmap(PictureBox1.Image)
               UNDO.Enabled = True

               I = Math.Sin(PI / 12) * 12
               K = Math.Cos(PI / 12) * 12

               ' Pixel span times ScaleX, divided by m_scale, rounded to 3 places and then
               ' formatted with 3 - UN decimals. Example: 200 px with ScaleX 0.5, m_scale 1 and UN
               ' 0 gives "100.000".
               W = FormatNumber(Math.Round(Math.Abs(X1 - X2) * ScaleX / m_scale, 3), 3 - UN, vbTrue)

               g.DrawLine(LinePen, X1, Y1, X1, e.Y + L)                               '   補助線1
               g.DrawLine(LinePen, X2, Y2, X2, e.Y + L)                               '   補助線2
               ' If the span is over 50 px, the dimension line runs between the extension lines
               ' with the arrowheads inside it pointing outward. The value is centred above the
               ' line, shifted 20 px left and 17 px up.
               If X2 - X1 > 50 Then
                  g.DrawLine(LinePen, X1, e.Y, X2, e.Y)                               '   基線
                  g.DrawLine(LinePen, X1, e.Y, X1 + K, e.Y + I)                       '   矢印1
                  g.DrawLine(LinePen, X1, e.Y, X1 + K, e.Y - I)                       '   矢印2
                  g.DrawLine(LinePen, X2, e.Y, X2 - K, e.Y + I)                       '   矢印3
                  g.DrawLine(LinePen, X2, e.Y, X2 - K, e.Y - I)                       '   矢印4
                  g.DrawString(W, f, brush, (X1 + X2) / 2 - 20, e.Y - 17)             '   文字
               Else
                  ' For a span of 50 px or less, the arrowheads sit outside and point inward. The
                  ' line runs from 12 px left of X1 to 60 px right of X2, and the value is written
                  ' to the right of X2.
                  g.DrawLine(LinePen, X2, e.Y, X2 + K, e.Y + I)                       '   矢印1
                  g.DrawLine(LinePen, X2, e.Y, X2 + K, e.Y - I)                       '   矢印2
                  g.DrawLine(LinePen, X1, e.Y, X1 - K, e.Y + I)                       '   矢印3
                  g.DrawLine(LinePen, X1, e.Y, X1 - K, e.Y - I)                       '   矢印4
                  g.DrawLine(LinePen, X1 - 12, e.Y, X2 + 60, e.Y)                     '   基線
                  g.DrawString(W, f, brush, X2 + 15, e.Y - 17)                        '   文字
               End If

               MsgText.Text = ""

               MeasureXFlag = False
               MeasureX.Checked = False

               PictureBox1.Invalidate()
               UNDO.Enabled = True
            End If
         End If

         If e.Button = Windows.Forms.MouseButtons.Right Then
            ' What is erased depends on how far the tool got. At PointSet 1, the two preview
            ' segments from the first point are erased. At PointSet 2, both extension previews and
            ' the line joining them at YB are erased. The coordinates must match the ones the
            ' preview was drawn with, or the XOR draw adds lines instead of removing them.
            If MeasureXFlag = True And PointSet = 1 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(X1, YB)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, YB)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)

            ElseIf MeasureXFlag = True And PointSet = 2 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(X1, YB)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2)), PictureBox1.PointToScreen(New Point(X2, YB)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, YB)), PictureBox1.PointToScreen(New Point(X2, YB)), LineColor2)
            End If

            MsgText.Text = ""

            MeasureXFlag = False
            MeasureX.Checked = False
         End If
      End If

      '
      '   垂直方向測定
      '
      If MeasureYFlag = True Then
         If e.Button = Windows.Forms.MouseButtons.Left Then
            If PointSet = 0 Then
               X1 = e.X
               Y1 = e.Y
               XB = X1
               YB = Y1
               MsgText.Text = "垂直方向測定:  終点を指定してください。"
               PointSet = 1
            ElseIf PointSet = 1 Then
               X2 = e.X
               Y2 = e.Y
               MsgText.Text = "垂直方向測定:  記入位置を指定してください。"
               PointSet = 2
            Else
               ' This mirrors the horizontal case. The extension lines overshoot the placement X
               ' by 10 px, toward the left when the click is left of the first point.
               If X1 > e.X Then
                  L = -10
               Else
                  L = 10
               End If

               ' Orders the points so that Y1 <= Y2, keeping each X with its Y. The arrow
               ' directions and the span test below rely on Y2 - Y1 being non-negative.
               If Y1 > Y2 Then
                  YB = Y2
                  Y2 = Y1
                  Y1 = YB
                  XB = X2
                  X2 = X1
                  X1 = XB
               End If

               Undo_image = New Bitmap(PictureBox1.Image)
               UNDO.Enabled = True

               K = Math.Sin(PI / 12) * 12
               I = Math.Cos(PI / 12) * 12

               W = FormatNumber(Math.Round(Math.Abs(Y2 - Y1) * ScaleY / m_scale, 3), 3 - UN, vbTrue)

               g.DrawLine(LinePen, X1, Y1, e.X + L, Y1)                               '   補助線1
               g.DrawLine(LinePen, X2, Y2, e.X + L, Y2)                               '   補助線2
               ' Same 50 px layout rule as the horizontal tool. For a short span the line extends
               ' 60 px above Y1 and 12 px below Y2.
               If Y2 - Y1 > 50 Then
                  g.DrawLine(LinePen, e.X, Y1, e.X, Y2)                               '   基線
                  g.DrawLine(LinePen, e.X, Y1, e.X + K, Y1 + I)                       '   矢印1
                  g.DrawLine(LinePen, e.X, Y1, e.X - K, Y1 + I)                       '   矢印2
                  g.DrawLine(LinePen, e.X, Y2, e.X + K, Y2 - I)                       '   矢印3
                  g.DrawLine(LinePen, e.X, Y2, e.X - K, Y2 - I)                       '   矢印4

                  ' ResetTransform clears any earlier transform before the origin is moved to the
                  ' middle of the line. With a 270 degree rotation the value reads upward along
                  ' the vertical line. The x offset -25 centres the text, and 30 moves it past the
                  ' end of the line.
                  g.ResetTransform()
                  g.TranslateTransform(e.X, (Y1 + Y2) / 2)
                  g.RotateTransform(270)
                  g.DrawString(W, f, brush, -25, -17)                                 '   文字
               Else
                  g.DrawLine(LinePen, e.X, Y1 - 60, e.X, Y2 + 12)                     '   基線
                  g.DrawLine(LinePen, e.X, Y1, e.X + K, Y1 - I)                       '   矢印1
                  g.DrawLine(LinePen, e.X, Y1, e.X - K, Y1 - I)                       '   矢印2
                  g.DrawLine(LinePen, e.X, Y2, e.X + K, Y2 + I)                       '   矢印3
                  g.DrawLine(LinePen, e.X, Y2, e.X - K, Y2 + I)                       '   矢印4

                  g.ResetTransform()
                  g.TranslateTransform(e.X, (Y1 + Y2) / 2)
                  g.RotateTransform(270)
                  g.DrawString(W, f, brush, 30, -17)                                  '   文字
               End If

               MsgText.Text = ""

               MeasureYFlag = False
               MeasureY.Checked = False

               PictureBox1.Invalidate()
            End If
         End If

         If e.Button = Windows.Forms.MouseButtons.Right Then
            If MeasureYFlag = True And PointSet = 1 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(XB, Y1)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(XB, Y1)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)

            ElseIf MeasureYFlag = True And PointSet = 2 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(XB, Y1)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2)), PictureBox1.PointToScreen(New Point(XB, Y2)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(XB, Y1)), PictureBox1.PointToScreen(New Point(XB, Y2)), LineColor2)
            End If

            MsgText.Text = ""

            MeasureYFlag = False
            MeasureY.Checked = False
         End If
      End If

      '
      '   斜め方向測定
      '
      If MeasureSFlag = True Then
         If e.Button = Windows.Forms.MouseButtons.Left Then
            If PointSet = 0 Then
               X1 = e.X
               Y1 = e.Y
               XB = X1
               YB = Y1
               MsgText.Text = "斜め方向測定:  終点を指定してください。"
               PointSet = 1
            ElseIf PointSet = 1 Then
               X2 = e.X
               Y2 = e.Y
               MsgText.Text = "斜め方向測定:  記入位置を指定してください。"
               PointSet = 2
            Else

               ' Orders the endpoints so that X1 <= X2, which keeps the angle A within -90 to 90
               ' degrees for the offset and arrow maths.
               If X2 < X1 Then
                  XB = X1
                  YB = Y1
                  X1 = X2
                  Y1 = Y2
                  X2 = XB
                  Y2 = YB
               End If

               ' A is the line's angle in radians with Y up. B is the angle from the second point
               ' to the placement click, and it is 0 when the click falls exactly on the second
               ' point.
               A = Math.Atan((Y1 - Y2) / (X2 - X1))
               If X2 <> e.X Or Y2 <> e.Y Then
                  B = Math.Atan((Y2 - e.Y) / (e.X - X2))
               Else
                  B = 0
               End If
               C = B - A
               ' R is the signed perpendicular distance from the click to the measured line: the
               ' distance to the click times the sine of the angle between them. Example: P1
               ' (0,100), P2 (100,100), click (150,130): A = 0, B ≈ -0.540, L ≈ 58.31, so R ≈ -30,
               ' I = 0 and K = -30.
               L = Math.Sqrt((e.X - X2) ^ 2 + (e.Y - Y2) ^ 2)
               R = Math.Sin(C) * L
               I = Math.Sin(A) * R
               K = Math.Cos(A) * R

               ' (X3, Y3) and (X4, Y4) are the two endpoints shifted perpendicular by (I, K). In
               ' the example above the click is right of X2, so X3 = 100, Y3 = 130 and X4 = 0, Y4
               ' = 130. The dimension line passes through the click's offset.
               If e.X < X2 Then
                  X3 = X2 + I                                                         '  補助線
                  Y3 = Y2 + K
                  X4 = X1 + I
                  Y4 = Y1 + K
               Else
                  X3 = X2 - I
                  Y3 = Y2 - K
                  X4 = X1 - I
                  Y4 = Y1 - K
               End If

               ' The extension lines are carried 10 px past the dimension line, away from the
               ' measured points. In the example, (XB, YB) = (100, 140).
               If e.Y > Y2 Then
                  XB = X3 + Math.Sin(A) * 10                                          '  文字表示位置
                  YB = Y3 + Math.Cos(A) * 10

                  XB2 = X4 + Math.Sin(A) * 10                                         '  文字表示位置2
                  YB2 = Y4 + Math.Cos(A) * 10
               Else
                  XB = X3 - Math.Sin(A) * 10
                  YB = Y3 - Math.Cos(A) * 10

                  XB2 = X4 - Math.Sin(A) * 10
                  YB2 = Y4 - Math.Cos(A) * 10
               End If

               ' Two 12 px arrow legs at A ± 15 degrees. Later lines add or subtract them so each
               ' arrowhead points outward, or inward for the short layout.
               K = Math.Sin(A + PI / 12) * 12                                         '　矢印ベクトル
               I = Math.Cos(A + PI / 12) * 12
               K2 = Math.Sin(A - PI / 12) * 12
               I2 = Math.Cos(A - PI / 12) * 12

               If X1 > X2 And Y1 < Y2 Then
                  K = -K
                  I = -I

                  K2 = -K2
                  I2 = -I2
               End If

               Undo_image = New Bitmap(PictureBox1.Image)
               UNDO.Enabled = True

               ' The real length scales X and Y separately before taking the hypotenuse, so ScaleX
               ' and ScaleY may differ. The layout test below uses the plain pixel length instead.
               L = Math.Sqrt(((X1 - X2) * ScaleX) ^ 2 + ((Y1 - Y2) * ScaleY) ^ 2)
               W = FormatNumber(Math.Round(L / m_scale, 3), 3 - UN, vbTrue)

               g.DrawLine(LinePen, X1, Y1, XB2, YB2)                                  '   補助線1
               g.DrawLine(LinePen, X2, Y2, XB, YB)                                    '   補助線2

               L = Math.Sqrt((X1 - X2) ^ 2 + (Y1 - Y2) ^ 2)
               If L > 50 Then
                  g.DrawLine(LinePen, X3, Y3, X4, Y4)                                 '   基線
                  g.DrawLine(LinePen, X3, Y3, X3 - I, Y3 + K)                         '   矢印1
                  g.DrawLine(LinePen, X3, Y3, X3 - I2, Y3 + K2)                       '   矢印2
                  g.DrawLine(LinePen, X4, Y4, X4 + I2, Y4 - K2)
                  g.DrawLine(LinePen, X4, Y4, X4 + I, Y4 - K)

                  g.ResetTransform()
                  g.TranslateTransform((X3 + X4) / 2, (Y3 + Y4) / 2)
                  ' A is measured with Y up, while GDI+ turns positive angles clockwise on the
                  ' Y-down screen. Negating A makes the text follow the slope of the line.
                  g.RotateTransform(-A * 180 / PI)
                  g.DrawString(W, f, brush, -25, -17)                                 '   文字
               Else
                  g.DrawLine(LinePen, X4, Y4, X4 - I, Y4 + K)                         '   矢印3
                  g.DrawLine(LinePen, X4, Y4, X4 - I2, Y4 + K2)                       '   矢印4
                  g.DrawLine(LinePen, X3, Y3, X3 + I2, Y3 - K2)                       '   矢印1
                  g.DrawLine(LinePen, X3, Y3, X3 + I, Y3 - K)                         '   矢印2

                  ' For short lengths the dimension line is extended 60 px past the X3 end and 12
                  ' px past the X4 end along the line's direction. The value is then drawn on that
                  ' extension.
                  X3 = X3 + Math.Cos(A) * 60
                  Y3 = Y3 - Math.Sin(A) * 60
                  X4 = X4 - Math.Cos(A) * 12
                  Y4 = Y4 + Math.Sin(A) * 12

                  g.DrawLine(LinePen, X3, Y3, X4, Y4)                                 '   基線


                  g.ResetTransform()
                  g.TranslateTransform((X3 + X4) / 2, (Y3 + Y4) / 2)
                  g.RotateTransform(-A * 180 / PI)
                  g.DrawString(W, f, brush, 5, -17)                                 '   文字
               End If

               MsgText.Text = ""

               MeasureSFlag = False
               MeasureS.Checked = False

               PictureBox1.Invalidate()
            End If
         End If

         If e.Button = Windows.Forms.MouseButtons.Right Then
            If MeasureSFlag = True And PointSet = 1 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)

            ElseIf MeasureSFlag = True And PointSet = 2 Then
               ' Erases the two extension previews and the line joining their ends (XB, YB) and
               ' (XB2, YB2), matching what the preview showed at PointSet 2.
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(XB2, YB2)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(XB, YB)), PictureBox1.PointToScreen(New Point(XB2, YB2)), LineColor2)
            End If


            MsgText.Text = ""

            MeasureSFlag = False
            MeasureS.Checked = False
         End If
      End If

      '
      '   角度測定
      '
      If MeasureAFlag = True Then
         If e.Button = Windows.Forms.MouseButtons.Left Then
            If PointSet = 0 Then
               X1 = e.X
               Y1 = e.Y
               XB = X1
               YB = Y1
               MsgText.Text = "角度測定:  直線1の終点を指定してください。"
               PointSet = 1
            ElseIf PointSet = 1 Then
               X2 = e.X
               Y2 = e.Y
               MsgText.Text = "角度測定:  直線2の始点を指定してください。"
               PointSet = 2
            ElseIf PointSet = 2 Then
               X3 = e.X
               Y3 = e.Y
               XB = X3
               YB = Y3
               MsgText.Text = "角度測定:  直線2の終点を指定してください。"
               PointSet = 3
            ElseIf PointSet = 3 Then
               X4 = e.X
               Y4 = e.Y

               A = Math.Atan((Y1 - Y2) / (X1 - X2))
               B = Math.Atan((Y3 - Y4) / (X3 - X4))

               If X1 = X2 Then
                  X5 = ((Y1 - Y3) + Math.Tan(B) * (X3) - Math.Tan(A) * (X1)) / (Math.Tan(B) - Math.Tan(A))
                  Y5 = Y3 + (Math.Tan(B) * X5 - Math.Tan(B) * X3)
               Else
                  X5 = ((Y3 - Y1) + Math.Tan(A) * (X1) - Math.Tan(B) * (X3)) / (Math.Tan(A) - Math.Tan(B))
                  Y5 = Y1 + (Math.Tan(A) * X5 - Math.Tan(A) * X1)
               End If

               ' Toggles reversible guide lines on the screen. Only Y positions are compared: a
               ' segment from the line start to its end or to the crossing point is drawn or
               ' removed depending on whether the points lie on the same side of Y5.
               If Y1 < Y2 And Y2 < Y5 Or Y1 > Y2 And Y2 > Y5 Then
                  ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(X2, Y2)), LineColor2)
               End If
               If Y1 < Y5 And Y2 < Y5 Or Y1 > Y5 And Y2 > Y5 Then
                  ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(X5, Y5)), LineColor2)
               End If
               If Y3 < Y4 And Y4 < Y5 Or Y3 > Y4 And Y4 > Y5 Then
                  ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X3, Y3)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)
               End If
               If Y3 < Y5 And Y4 < Y5 Or Y3 > Y5 And Y4 > Y5 Then
                  ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X3, Y3)), PictureBox1.PointToScreen(New Point(X5, Y5)), LineColor2)
               End If
               MsgText.Text = "角度測定:  記入位置を指定してください。"
               PointSet = 4
            Else
               ' A and B become the directions in degrees of the rays from the vertex to P1 and to
               ' P3, measured clockwise as GDI+ arcs expect. 180 is added when the point lies left
               ' of the vertex. Otherwise 360 is added when the click is above the vertex.
               A = Math.Atan((Y1 - Y5) / (X1 - X5)) * 180 / PI
               If X5 > X1 Then
                  A = 180 + A
               ElseIf Y5 > e.Y Then
                  A = 360 + A
               End If

               B = Math.Atan((Y3 - Y5) / (X3 - X5)) * 180 / PI
               If X5 > X3 Then
                  B = 180 + B
               ElseIf Y5 > e.Y Then
                  B = 360 + B
               End If

               Undo_image = New Bitmap(PictureBox1.Image)
               UNDO.Enabled = True

               ' The arc starts at B and sweeps C = A - B, with a radius equal to the distance
               ' from the vertex to the placement click. Example: vertex (100,100), P1 (200,100),
               ' P3 (200,200), click below: A = 0, B = 45, so C = -45 and the label reads 45°.
               C = A - B
               R = Math.Sqrt((e.X - X5) ^ 2 + (e.Y - Y5) ^ 2)
               g.DrawArc(LinePen, X5 - R, Y5 - R, R * 2, R * 2, B, C)
               g.DrawLine(LinePen, X1, Y1, X2, Y2)
               g.DrawLine(LinePen, X3, Y3, X4, Y4)
               g.DrawLine(LinePen, X5, Y5, X2, Y2)
               g.DrawLine(LinePen, X5, Y5, X4, Y4)

               ' The angle label is the absolute sweep rounded to 3 - UN decimals, followed by a
               ' degree sign. It is not scaled, since angles do not depend on ScaleX or ScaleY.
               W = Math.Round(Math.Abs(C), 3 - UN) & "°"

               g.ResetTransform()

               g.TranslateTransform(e.X, e.Y)
               C = (A + B) / 2
               ' The text is rotated to the mean ray direction plus or minus 90 degrees, so it
               ' lies across the bisector at the click point. The sign depends on whether that
               ' mean is past 180.
               If (A + B) / 2 > 180 Then
                  g.RotateTransform((A + B) / 2 + 90)
                  g.DrawString(W, f, brush, -20, -17)
               Else
                  g.RotateTransform((A + B) / 2 - 90)
                  g.DrawString(W, f, brush, -20, -17)
               End If
               MsgText.Text = ""

               MeasureAFlag = False
               MeasureA.Checked = False

               PictureBox1.Invalidate()
            End If
         End If

         If e.Button = Windows.Forms.MouseButtons.Right Then
            If MeasureAFlag = True And PointSet = 1 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)
            ElseIf MeasureAFlag = True And PointSet = 2 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(X2, Y2)), LineColor2)
            ElseIf MeasureAFlag = True And PointSet = 3 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), PictureBox1.PointToScreen(New Point(X2, Y2)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X3, Y3)), PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)
            End If

            MsgText.Text = ""

            MeasureAFlag = False
            MeasureA.Checked = False
         End If
      End If

      '
      '   円弧測定
      '

      If MeasureRFlag = True Then
         If e.Button = Windows.Forms.MouseButtons.Left Then
            If PointSet = 0 Then
               X1 = e.X
               Y1 = e.Y
               ' Each chosen point is marked with a 10 px reversible cross. The same cross is
               ' drawn again later to remove it.
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1 - 5, Y1)), PictureBox1.PointToScreen(New Point(X1 + 5, Y1)), LineColor2)
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1 - 5)), PictureBox1.PointToScreen(New Point(X1, Y1 + 5)), LineColor2)
               MsgText.Text = "円弧測定:  円弧上の2点目を指定してください。"
               PointSet = 1
            ElseIf PointSet = 1 Then
               X2 = e.X
               Y2 = e.Y
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2 - 5, Y2)), PictureBox1.PointToScreen(New Point(X2 + 5, Y2)), LineColor2)
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2 - 5)), PictureBox1.PointToScreen(New Point(X2, Y2 + 5)), LineColor2)

               MsgText.Text = "円弧測定:  円弧上の3点目を指定してください。"
               PointSet = 2
            ElseIf PointSet = 2 Then
               Undo_image = New Bitmap(PictureBox1.Image)
               UNDO.Enabled = True

               X3 = e.X
               Y3 = e.Y
               ' P4 and P5 are the midpoints of chords P1P2 and P2P3. A and B are the directions
               ' of those chords plus 90 degrees, which makes them the perpendicular bisectors
               ' that meet at the circle's centre.
               X4 = (X1 + X2) / 2
               Y4 = (Y1 + Y2) / 2
               X5 = (X2 + X3) / 2
               Y5 = (Y2 + Y3) / 2
               A = Math.Atan((Y1 - Y2) / (X1 - X2)) + PI / 2
               B = Math.Atan((Y2 - Y3) / (X2 - X3)) + PI / 2

               ' Intersecting the two bisectors gives the centre (XB, YB). Example: P1 (200,100),
               ' P2 (100,0), P3 (0,100): tan A = -1 and tan B = 1, so XB = (0 + 50 + 150) / 2 =
               ' 100 and YB = 50 + (100 - 50) = 100. R is then 100.
               XB = ((Y4 - Y5) + Math.Tan(B) * (X5) - Math.Tan(A) * (X4)) / (Math.Tan(B) - Math.Tan(A))
               YB = Y5 + (Math.Tan(B) * XB - Math.Tan(B) * X5)

               R = Math.Sqrt((X1 - XB) ^ 2 + (Y1 - YB) ^ 2)

               ' Redrawing the two reversible crosses removes them before the final circle is
               ' drawn into the bitmap.
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1 - 5, Y1)), PictureBox1.PointToScreen(New Point(X1 + 5, Y1)), LineColor2)
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1 - 5)), PictureBox1.PointToScreen(New Point(X1, Y1 + 5)), LineColor2)
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2 - 5, Y2)), PictureBox1.PointToScreen(New Point(X2 + 5, Y2)), LineColor2)
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2 - 5)), PictureBox1.PointToScreen(New Point(X2, Y2 + 5)), LineColor2)

               g.DrawLine(LinePen, XB - 5, YB, XB + 5, YB)
               g.DrawLine(LinePen, XB, YB - 5, XB, YB + 5)
               g.DrawEllipse(LinePen, XB - R, YB - R, R * 2, R * 2)
               g.DrawLine(LinePen, X2, Y2, XB, YB)

               ' The radius is converted with ScaleX only. It is written as "R" plus the value,
               ' rotated to lie along the line from P2 to the centre.
               W = CStr(Math.Round(R * ScaleX / m_scale, 3 - UN))
               g.ResetTransform()
               g.TranslateTransform((X2 + XB) / 2, (Y2 + YB) / 2)
               C = Math.Atan((Y2 - YB) / (X2 - XB)) * 180 / PI
               g.RotateTransform(C)
               g.DrawString("R" & W, f, brush, -20, -17)
               MsgText.Text = ""

               MeasureRFlag = False
               MeasureR.Checked = False

               PictureBox1.Invalidate()
            End If
         End If

         If e.Button = Windows.Forms.MouseButtons.Right Then
            If MeasureRFlag = True And PointSet = 1 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1 - 5, Y1)), PictureBox1.PointToScreen(New Point(X1 + 5, Y1)), LineColor2)
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1 - 5)), PictureBox1.PointToScreen(New Point(X1, Y1 + 5)), LineColor2)
            ElseIf MeasureRFlag = True And PointSet = 2 Then
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1 - 5, Y1)), PictureBox1.PointToScreen(New Point(X1 + 5, Y1)), LineColor2)
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1 - 5)), PictureBox1.PointToScreen(New Point(X1, Y1 + 5)), LineColor2)

               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2 - 5, Y2)), PictureBox1.PointToScreen(New Point(X2 + 5, Y2)), LineColor2)
               ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2 - 5)), PictureBox1.PointToScreen(New Point(X2, Y2 + 5)), LineColor2)
            End If
            MsgText.Text = ""

            MeasureRFlag = False
            MeasureR.Checked = False
         End If
      End If

      ' The font, brush and graphics object made at the top are released on every click, whichever
      ' tool ran or whether any tool was active.
      f.Dispose()
      brush.Dispose()
      g.Dispose()
   End Sub
End Class
