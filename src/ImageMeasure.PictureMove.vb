' Tracks the mouse over the picture box, showing its scaled position in the status bar and drawing
' rubber-band guides for whichever measuring or adjusting mode is active. Each mode flag is
' checked in its own If block, and PointSet selects which guide to draw, matching how many of the
' points X1 to X3 are in use. Guides are drawn with ControlPaint.DrawReversibleLine in screen
' coordinates, which inverts pixels, so drawing the same line again removes it. XB and YB, plus
' XB2 and YB2 in the parallelogram mode, carry the end points of the guide drawn on the previous
' move so it can be erased before the next one is drawn.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class ImageMeasure
    Inherits System.Windows.Forms.Form

#Region "Picture Process"
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' Both readouts multiply by ScaleX and divide by m_scale to turn a picture-box pixel into
        ' a measured unit; for example, e.X 200 with ScaleX 0.5 and m_scale 2 shows X50.
        ToolStripStatusLabelX.Text = "X" & Math.Round((e.X * ScaleX / m_scale), 3)
        ToolStripStatusLabelY.Text = "Y" & Math.Round((e.Y * ScaleX / m_scale), 3)

        ' Rubber-band line from point 1 to the cursor: the old line to (XB, YB) is redrawn to
        ' erase it, then the new one is drawn. The scale and pen modes below repeat the same
        ' pattern.
        If AngleAdustFlag = True And PointSet = 1 Then
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(XB, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            'draw new line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                                            PictureBox1.PointToScreen(New Point(e.X, e.Y)), LineColor2)

            ' Remember the new end so the next move erases exactly this line; if XB and YB fell
            ' out of step with the screen, inverted lines would be left behind.
            XB = e.X
            YB = e.Y
        End If

        If ScaleAdustFlag = True And PointSet = 1 Then
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(XB, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            'draw new line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                                            PictureBox1.PointToScreen(New Point(e.X, e.Y)), LineColor2)

            XB = e.X
            YB = e.Y
        End If

        If PenFlag = True And PointSet = 1 Then
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(XB, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            'draw new line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                                            PictureBox1.PointToScreen(New Point(e.X, e.Y)), LineColor2)

            XB = e.X
            YB = e.Y
        End If

        ' Two-leg guide: a vertical from point 1 to the cursor's height, then a horizontal along
        ' that height to the cursor. Both old legs are erased first, using the previous YB and XB.
        If MeasureXFlag = True And PointSet = 1 Then
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(X1, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            PTopB = New Point(X1, YB)
            PDownB = New Point(XB, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                            PictureBox1.PointToScreen(New Point(X1, e.Y)), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, e.Y)), _
                       PictureBox1.PointToScreen(New Point(e.X, e.Y)), LineColor2)

            XB = e.X
            YB = e.Y

        ElseIf MeasureXFlag = True And PointSet = 2 Then
            ' With both points placed, vertical legs run from point 1 and point 2 to the cursor's
            ' height and are joined by a horizontal between X1 and X2, so only the cursor's Y
            ' moves the guide. Three old segments are erased first.
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(X1, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            PTopB = New Point(X2, Y2)
            PDownB = New Point(X2, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            PTopB = New Point(X1, YB)
            PDownB = New Point(X2, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                            PictureBox1.PointToScreen(New Point(X1, e.Y)), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2)), _
                       PictureBox1.PointToScreen(New Point(X2, e.Y)), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, e.Y)), _
                       PictureBox1.PointToScreen(New Point(X2, e.Y)), LineColor2)

            XB = e.X
            YB = e.Y
        End If

        ' Mirror of the X mode with the axes swapped: a horizontal from point 1 to the cursor's X,
        ' then a vertical to the cursor.
        If MeasureYFlag = True And PointSet = 1 Then
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(XB, Y1)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            PTopB = New Point(XB, Y1)
            PDownB = New Point(XB, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                            PictureBox1.PointToScreen(New Point(e.X, Y1)), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(e.X, Y1)), _
                       PictureBox1.PointToScreen(New Point(e.X, e.Y)), LineColor2)

            XB = e.X
            YB = e.Y
        ElseIf MeasureYFlag = True And PointSet = 2 Then
            ' Horizontal legs from points 1 and 2 out to the cursor's X, joined by a vertical at
            ' that X; the three old segments are erased first.
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(XB, Y1)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            PTopB = New Point(X2, Y2)
            PDownB = New Point(XB, Y2)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            PTopB = New Point(XB, Y1)
            PDownB = New Point(XB, Y2)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                            PictureBox1.PointToScreen(New Point(e.X, Y1)), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2)), _
                       PictureBox1.PointToScreen(New Point(e.X, Y2)), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(e.X, Y1)), _
                       PictureBox1.PointToScreen(New Point(e.X, Y2)), LineColor2)

            XB = e.X
            YB = e.Y
        End If

        If MeasureSFlag = True And PointSet = 1 Then
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(XB, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            'draw new line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                                            PictureBox1.PointToScreen(New Point(e.X, e.Y)), LineColor2)

            XB = e.X
            YB = e.Y
            ' -1 marks that no parallelogram has been drawn yet, so the first two-point move
            ' erases this single line instead of three sides.
            XB2 = -1
        ElseIf MeasureSFlag = True And PointSet = 2 Then

            'To draw a set of parallelogram, we need to calculate the slope for line 2-3, 
            'then we can construct the whole parallelogram using 1-2, slope(2-3) and 3-4

            'Get the line 1-2 slope
            A = Math.Atan((Y1 - Y2) / (X2 - X1))

            ' Skipping Atan when the cursor sits on point 2 avoids 0/0, which would give NaN and
            ' carry into every later value.
            If X2 <> e.X Or Y2 <> e.Y Then
                'Get the line 2-3 slope
                B = Math.Atan((Y2 - e.Y) / (e.X - X2))
            Else
                B = 0
            End If

            'Get the angle between line 1-2 and 2-3
            C = B - A

            'Get the length of 2-3
            L = Math.Sqrt(Math.Pow((e.X - X2), 2) + Math.Pow(e.Y - Y2, 2))

            'Get height
            R = Math.Sin(C) * L

            'Get the X and Y ajust value
            I = Math.Sin(A) * R
            K = Math.Cos(A) * R

            If e.X < X2 Then
                'Get the coordinate of point3 and point4
                X3 = X2 + I
                Y3 = Y2 + K
                X4 = X1 + I
                Y4 = Y1 + K
            Else
                'Get the coordinate of point3 and point4
                X3 = X2 - I
                Y3 = Y2 - K
                X4 = X1 - I
                Y4 = Y1 - K
            End If

            ' When XB2 holds a previous corner, the three sides drawn on the last move (1-4, 2-3
            ' and 3-4) are erased. Otherwise only the single line from the one-point stage is on
            ' screen. Side 1-2 is neither erased nor drawn here.
            If XB2 <> -1 Then
                ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                      PictureBox1.PointToScreen(New Point(XB2, YB2)), LineColor2)

                ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2)), _
                      PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)

                ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(XB, YB)), _
                      PictureBox1.PointToScreen(New Point(XB2, YB2)), LineColor2)
            Else
                ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                     PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)
            End If

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                      PictureBox1.PointToScreen(New Point(X4, Y4)), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X2, Y2)), _
                       PictureBox1.PointToScreen(New Point(X3, Y3)), LineColor2)

            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X3, Y3)), _
                       PictureBox1.PointToScreen(New Point(X4, Y4)), LineColor2)

            ' Store corners 3 and 4 so the next move can erase this parallelogram.
            XB = X3
            YB = Y3
            XB2 = X4
            YB2 = Y4
        End If

        ' One-point stage: a rubber-band line from point 1 to the cursor.
        If MeasureAFlag = True And PointSet = 1 Then
            Dim PTopB As New Point(X1, Y1)
            Dim PDownB As New Point(XB, YB)

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(PTopB), PictureBox1.PointToScreen(PDownB), LineColor2)

            'draw new line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X1, Y1)), _
                                            PictureBox1.PointToScreen(New Point(e.X, e.Y)), LineColor2)

            XB = e.X
            YB = e.Y

        ElseIf MeasureAFlag = True And PointSet = 3 Then

            'erase last line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X3, Y3)), _
                                          PictureBox1.PointToScreen(New Point(XB, YB)), LineColor2)

            'draw new line
            ControlPaint.DrawReversibleLine(PictureBox1.PointToScreen(New Point(X3, Y3)), _
                                          PictureBox1.PointToScreen(New Point(e.X, e.Y)), LineColor2)

            ' The PointSet 3 guide runs from point 3, so XB and YB now track that line's end. At
            ' PointSet 2 this mode draws no guide.
            XB = e.X
            YB = e.Y
        End If
    End Sub
#End Region

End Class
