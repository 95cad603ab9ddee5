''' <summary>
''' Turns the real length typed for the last reference line into a per-pixel scale for the active
''' scale mode. For example, 50 typed for a 200 px line at m_scale 2 gives 50 × 2 / 200 = 0.5. That
''' value becomes both the X and the Y scale of the mode, and then ScaleSet applies it.
''' </summary>
Public Class ScaleAdust

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim NewScale As Single

        If Not IsNumeric(TextBox1.Text) Then
            MsgBox("長さを数値で入力してください。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        With ImageMeasure
            ' The reference line was clicked on the zoomed image, so its pixel length is taken
            ' back to m_scale 1.
            NewScale = CDbl(TextBox1.Text) * .m_scale / Math.Sqrt((.X2 - .X1) ^ 2 + (.Y2 - .Y1) ^ 2)
            ' Any ScaleN outside 1 to 3 leaves every scale as it was, but ScaleSet is still called
            ' with it.
            Select Case .ScaleN
                Case 1
                    .Scale1 = NewScale
                    .ScaleY1 = NewScale
                Case 2
                    .Scale2 = NewScale
                    .ScaleY2 = NewScale
                Case 3
                    .Scale3 = NewScale
                    .ScaleY3 = NewScale
            End Select
            .ScaleSet(.ScaleN)
        End With
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
