Public Class KeyNo

    Private Registered As Boolean

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Button1.Enabled = TextBox1.Text <> ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A key is valid when it equals the value that ImageMeasure_Load compares KeyNumber with.
        If TextBox1.Text.Trim = CStr((ImageMeasure.ProductID2 + 1790261) / 2) Then
            ImageMeasure.KeyNumber = CLng(TextBox1.Text)
            My.Computer.Registry.SetValue(ImageMeasure.KeyName, "KeyNumber", ImageMeasure.KeyNumber)
            Registered = True
            Me.Close()
        Else
            MsgBox("登録キーが正しくありません。", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub KeyNo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Without a valid key, an expired trial ends the program here. The window and this dialog
        ' are disposed first for the same reason as in ExitXToolStripMenuItem_Click.
        If Not Registered And ImageMeasure.LastDay <= 0 Then
            ImageMeasure.Dispose()
            Me.Dispose()
            End
        End If
    End Sub

End Class
