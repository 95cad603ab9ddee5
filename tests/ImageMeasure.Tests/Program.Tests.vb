Imports Microsoft.Win32

''' <summary>
''' Runs the built program as a process of its own, as a user starts it, for the jobs that end
''' with End. Its windows are found and closed through the window manager (wmctrl).
''' </summary>
Friend Class Started
    Implements IDisposable

    Friend ReadOnly Process As Process
    Friend ReadOnly Titles As New Dictionary(Of String, String)
    Private ReadOnly Others As New List(Of String)

    Friend Sub New(ByVal saved As Dictionary(Of String, Object), Optional ByVal argument As String = "")
        Using New Ui(saved)
        End Using
        ' Mono writes registry values to disk a little later; the program must read them now.
        Registry.CurrentUser.CreateSubKey("Software\Drabetia\ImgMeasure").Flush()
        Others.AddRange(Windows().Select(Function(w) w(0)))
        Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(ImageMeasure.ImageMeasure).Assembly.Location & """ " & argument) With {.UseShellExecute = False})
    End Sub

    ''' <summary>Waits until a new window with the title shows, noting every title seen.</summary>
    Friend Function WaitFor(ByVal title As String) As Boolean
        For i As Integer = 1 To 300
            For Each w In Windows().Where(Function(c) Not Others.Contains(c(0)))
                Titles(w(3)) = w(0)
            Next
            If title IsNot Nothing AndAlso Titles.ContainsKey(title) Then Return True
            If Process.WaitForExit(100) Then Return False
        Next
        Return False
    End Function

    Private Shared Function Windows() As IEnumerable(Of String())
        Return Shell("wmctrl", "-l").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split({" "c}, 4, StringSplitOptions.RemoveEmptyEntries))
    End Function

    ''' <summary>Closes the window as its close button does, and waits until it is gone.</summary>
    Friend Sub Close(ByVal title As String)
        Shell("wmctrl", "-i -c " & Titles(title))
        For i As Integer = 1 To 100
            If Not Windows().Any(Function(w) w(0) = Titles(title)) Then Exit Sub
            Threading.Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>Types a wrong key into the trial dialog, presses Enter and closes the message.</summary>
    Friend Sub EnterAWrongKey()
        Shell("xdotool", "windowactivate --sync " & Titles("ユーザー登録") & " type 99999")
        Shell("xdotool", "key Return")
        Assert.True(WaitFor("ImageMeasure"))
        Close("ImageMeasure")
    End Sub

    ''' <summary>A value as the program saved it: this process keeps the registry values it read before.</summary>
    Friend Shared Function Saved(ByVal name As String) As String
        Dim file As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono/registry/CurrentUser/software/drabetia/imgmeasure/values.xml")
        Return Xml.Linq.XDocument.Load(file).Root.Elements("value").Where(Function(v) v.Attribute("name").Value = name).Select(Function(v) v.Value).SingleOrDefault()
    End Function

    ''' <summary>Every text the program's windows show: Mono names each control's window by it.</summary>
    Friend Function Texts() As String
        Return Shell("xdotool", "search --name . getwindowname %@")
    End Function

    Friend Function Ended() As Boolean
        WaitFor(Nothing)
        Return Process.HasExited
    End Function

    Private Shared Function Shell(ByVal command As String, ByVal arguments As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Process.HasExited Then Process.Kill()
        Process.WaitForExit()
    End Sub

End Class

Public Class ProgramTests

    <Fact>
    Public Sub ExitSavesBoundsScalesAndRecentFilesAfterOpeningTheArgumentAndAWrongKey()
        Dim picture As String = Ui.Picture("argument.bmp")
        Dim saved As New Dictionary(Of String, Object) From {{"Width", 700}, {"Height", 500}, {"Scale2", "0.5"}, {"ScaleY2", "0.25"}, {"ScaleN", 2}}

        ' End crashed in some runs only after the trial dialog had shown a message.
        For attempt As Integer = 1 To 3
            Using program As New Started(saved, """" & picture & """")
                Assert.True(program.WaitFor("ユーザー登録"))
                program.EnterAWrongKey()
                program.Close("ユーザー登録")
                Assert.True(program.WaitFor("ImgMeasure Ver.1.14"))
                program.Close("ImgMeasure Ver.1.14")
                Assert.True(program.Ended())
                Assert.Equal(0, program.Process.ExitCode)
            End Using

            Assert.Equal({"100", "100", "700", "500", "2", "0.5", "0.25", "0.05"}, {"Left", "Top", "Width", "Height", "ScaleN", "Scale2", "ScaleY2", "Scale3"}.Select(AddressOf Started.Saved))
            Dim settings As String = IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", IO.SearchOption.AllDirectories).Single(Function(f) f.Contains("ImageMeasure.exe"))
            Assert.Contains("<value>" & picture & "</value>", IO.File.ReadAllText(settings))
        Next
    End Sub

    <Fact>
    Public Sub ExpiredTrialEndsTheProgramWhenItsDialogClosesAfterAWrongKey()
        Dim firstRun As Long = CLng(Format(Today.AddDays(-31), "yyyyMMdd")) - 19600805

        ' As after Exit, End crashed in some runs only after the dialog had shown a message.
        For attempt As Integer = 1 To 3
            Using program As New Started(New Dictionary(Of String, Object) From {{"ProductID1", firstRun}, {"ProductID2", 123401}})
                Assert.True(program.WaitFor("ユーザー登録"))
                Assert.Contains("試用期限が切れています。", program.Texts())
                program.EnterAWrongKey()
                program.Close("ユーザー登録")
                Assert.True(program.Ended())
                Assert.Equal(0, program.Process.ExitCode)
                Assert.DoesNotContain("ImgMeasure Ver.1.14", program.Titles.Keys)
            End Using
        Next
    End Sub

End Class
