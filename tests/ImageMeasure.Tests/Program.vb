''' <summary>
''' The window reads its own command line (Command()) when it loads, so the tests run in a process
''' started with no arguments: this calls the xunit console runner with them instead.
''' </summary>
Module Program

    Function Main() As Integer
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Return AppDomain.CurrentDomain.ExecuteAssembly(IO.Path.Combine(folder, "xunit.console.exe"),
            {IO.Path.Combine(folder, "ImageMeasure.Tests.exe"), "-parallel", "none", "-appdomains", "denied", "-verbose"})
    End Function

End Module
