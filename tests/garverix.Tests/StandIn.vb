''' <summary>Starts a stand-in program of stubs/ (its newest build) under mono, its output redirected.</summary>
Public Module StandIn
    Public Function Lanzar(ByVal nombre As String, ByVal args As String) As Process
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(d.FullName, "stubs", nombre, "bin"))
            d = d.Parent
        End While
        Dim fs = New DirectoryInfo(Path.Combine(d.FullName, "stubs", nombre, "bin")).GetFiles(nombre & ".exe", SearchOption.AllDirectories)
        Array.Sort(fs, Function(a, b) b.LastWriteTime.CompareTo(a.LastWriteTime))
        Dim i As New ProcessStartInfo("mono", """" & fs(0).FullName & """ " & args)
        i.UseShellExecute = False
        i.RedirectStandardOutput = True
        Return Process.Start(i)
    End Function
End Module
