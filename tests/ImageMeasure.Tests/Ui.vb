Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Starts the ImageMeasure window as MyApplication does, through its default instance, from a
''' first run: the program's registry key and recent files are cleared before. Each modal dialog
''' that then opens gets the next of the queued answers, as a user would answer it; one that
''' nobody expected is closed and noted in Seen.
''' </summary>
Friend Class Ui
    Implements IDisposable

    Friend Const KeyName As String = "HKEY_CURRENT_USER\Software\Drabetia\ImgMeasure"
    Friend ReadOnly Answers As New Queue(Of Action(Of Form))
    Friend ReadOnly Seen As New List(Of String)
    Friend Form As ImageMeasure.ImageMeasure
    Private ReadOnly Handled As New HashSet(Of Form)
    Private WithEvents Clock As New Timer With {.Interval = 50}

    Friend Sub New(Optional ByVal saved As Dictionary(Of String, Object) = Nothing)
        Registry.CurrentUser.DeleteSubKeyTree("Software\Drabetia\ImgMeasure", False)
        If saved IsNot Nothing Then
            For Each value In saved
                Registry.SetValue(KeyName, value.Key, value.Value)
            Next
        End If
        With ImageMeasure.My.MySettings.Default
            .RecentFile1 = ""
            .RecentFile2 = ""
            .RecentFile3 = ""
            .RecentFile4 = ""
            .RecentFile5 = ""
        End With
    End Sub

    ''' <summary>Scale 1 in the first scale mode: one unit a pixel.</summary>
    Friend Shared ReadOnly UnitScale As New Dictionary(Of String, Object) From {{"Scale1", "1"}, {"ScaleY1", "1"}}

    ''' <summary>Shows the window, closing the trial dialog, and opens the test picture.</summary>
    Friend Shared Function WithPicture(Optional ByVal saved As Dictionary(Of String, Object) = Nothing) As Ui
        Dim ui As New Ui(saved)
        ui.Start()
        ui.Open(Picture())
        Return ui
    End Function

    ''' <summary>Shows the window. Without answers, the trial dialog is closed.</summary>
    Friend Sub Start(ByVal ParamArray trial() As Action(Of Form))
        Expect(If(trial.Length = 0, {CType(AddressOf Close, Action(Of Form))}, trial))
        Clock.Start()
        ' The real pointer stays off the window, so that only the tests move over the picture.
        Cursor.Position = Point.Empty
        Form = ImageMeasure.My.MyProject.Forms.ImageMeasure
        Form.Show()
        Application.DoEvents()
    End Sub

    Friend Sub Expect(ByVal ParamArray answers() As Action(Of Form))
        For Each answer In answers
            Me.Answers.Enqueue(answer)
        Next
    End Sub

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f Is Form OrElse Not f.Visible OrElse Not Handled.Add(f) Then Continue For
            Dim answer As Action(Of Form) = AddressOf Close
            If Answers.Count > 0 Then answer = Answers.Dequeue() Else Seen.Add("unexpected: " & f.Text)
            ' The answer runs after this tick, so a dialog that it opens in turn gets answered too.
            f.BeginInvoke(New Action(Sub()
                                         Try
                                             answer(f)
                                         Catch ex As Exception
                                             Seen.Add(ex.Message)
                                             f.Close()
                                         End Try
                                         Handled.Remove(f)
                                     End Sub))
        Next
    End Sub

    Friend Shared Sub Close(ByVal dialog As Form)
        dialog.Close()
    End Sub

    ''' <summary>Notes the text of a message box, then closes it.</summary>
    Friend Function Message() As Action(Of Form)
        Return Sub(box)
                   Seen.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                   box.Close()
               End Sub
    End Function

    ''' <summary>Types the name into a file dialog and presses its open or save button.</summary>
    Friend Shared Function Choose(ByVal dialog As FileDialog, ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   Field(Of ComboBox)(dialog, "fileNameComboBox").Text = path
                   Field(Of Button)(dialog, "openSaveButton").PerformClick()
               End Sub
    End Function

    ''' <summary>Presses the dialog's accept button, as the Enter key does.</summary>
    Friend Shared Sub Accept(ByVal dialog As Form)
        dialog.AcceptButton.PerformClick()
    End Sub

    Friend Shared Function Buttons(ByVal parent As Control) As IEnumerable(Of ButtonBase)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) If(TypeOf c Is ButtonBase, {CType(c, ButtonBase)}, Buttons(c)))
    End Function

    Private Shared Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), T)
    End Function

    ''' <summary>Opens the file through ファイル > 開く and its dialog.</summary>
    Friend Sub Open(ByVal path As String)
        Expect(Choose(Form.OpenFileDialog1, path))
        Form.OpenToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>Raises on PictureBox1 the event that a click of the user raises.</summary>
    Friend Sub Click(ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Raise("OnMouseClick", New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    Friend Sub Move(ByVal x As Integer, ByVal y As Integer)
        Raise("OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
    End Sub

    Private Sub Raise(ByVal name As String, ByVal e As MouseEventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.PictureBox1, {e})
        Application.DoEvents()
    End Sub

    Friend Function Shown() As Bitmap
        Return CType(Form.PictureBox1.Image, Bitmap)
    End Function

    ''' <summary>
    ''' A new 400 x 300 picture: white, with a blue rectangle from (50,50) to (250,150).
    ''' </summary>
    Friend Shared Function Picture(Optional ByVal name As String = "picture.bmp") As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "imagemeasure-tests", name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Using bmp As New Bitmap(400, 300, Imaging.PixelFormat.Format24bppRgb), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Blue, 50, 50, 200, 100)
            bmp.Save(path, If(path.EndsWith(".jpg"), Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Bmp))
        End Using
        Return path
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Stop()
        ' Setting a default instance to Nothing disposes it without closing it: closing the main
        ' window runs Exit, which ends the process.
        With ImageMeasure.My.MyProject.Forms
            .ImageMeasure = Nothing
            .KeyNo = Nothing
            .ScaleAdust = Nothing
        End With
    End Sub

End Class
