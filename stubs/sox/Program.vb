' Stand-in for sox.exe and lame.exe, the Windows builds of sox and lame the recorder starts by
' bare name (Konvert); not the original tools. Built twice (stubs/sox, stubs/lame), it hands its
' arguments on to Debian's /usr/bin/<its own name>, with every "\" turned into "/", and passes on
' that program's output (inherited) and exit code.
' For sox, "-s" (signed samples in SoX before 14.4, unknown to Debian's 14.4.2) is handed on as
' "-e signed-integer".
Module Program

    Function Main(args As String()) As Integer
        Dim tool = Reflection.Assembly.GetEntryAssembly().GetName().Name
        Dim line As New List(Of String)
        For Each arg In args
            If arg = "-s" AndAlso tool = "sox" Then line.Add("-e signed-integer") : Continue For
            ' Mono splits the command line like a POSIX shell: quote each argument whole.
            line.Add("""" & arg.Replace("\"c, "/"c).Replace("""", "\""").Replace("$", "\$").Replace("`", "\`") & """")
        Next
        Dim info As New ProcessStartInfo("/usr/bin/" & tool, String.Join(" ", line)) With {.UseShellExecute = False}
        Try
            Using p As Process = Process.Start(info)
                p.WaitForExit()
                Return p.ExitCode
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(tool & " stand-in: cannot start /usr/bin/" & tool & ": " & ex.Message)
            Return 127
        End Try
    End Function

End Module
