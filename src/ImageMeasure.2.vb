Partial Public Class ImageMeasure
    Inherits System.Windows.Forms.Form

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
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Call FileToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ExitXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitXToolStripMenuItem.Click
        Dim num As Integer
        ' Registry.SetValue creates this key under the current user if it does not exist yet.
        Dim reg As String = "HKEY_CURRENT_USER\Software\Drabetia\ImgMeasure"


        ' While minimized, Windows reports off-screen coordinates, so the last restored or
        ' maximized bounds are kept instead.
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            My.Computer.Registry.SetValue(reg, "Left", Me.Left)
            My.Computer.Registry.SetValue(reg, "Top", Me.Top)
            My.Computer.Registry.SetValue(reg, "Width", Me.Width)
            My.Computer.Registry.SetValue(reg, "Height", Me.Height)
        End If

        ' Scale settings are saved whatever the window state is.
        My.Computer.Registry.SetValue(reg, "Scale1", Scale1)
        My.Computer.Registry.SetValue(reg, "Scale2", Scale2)
        My.Computer.Registry.SetValue(reg, "Scale3", Scale3)
        My.Computer.Registry.SetValue(reg, "ScaleN", ScaleN)
        My.Computer.Registry.SetValue(reg, "ScaleY1", ScaleY1)
        My.Computer.Registry.SetValue(reg, "ScaleY2", ScaleY2)
        My.Computer.Registry.SetValue(reg, "ScaleY3", ScaleY3)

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

        End

    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click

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

End Class
