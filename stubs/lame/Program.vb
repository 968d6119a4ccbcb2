' Stand-in for lame.exe, the Windows build of lame the recorder starts by bare name (Konvert);
' not the original tool. It hands its arguments on to Debian's /usr/bin/lame, with every "\"
' turned into "/", and passes on that program's output (inherited) and exit code.
Module Program

    Function Main(args As String()) As Integer
        Dim line As New List(Of String)
        For Each arg In args
            ' Mono splits the command line like a POSIX shell: quote each argument whole.
            line.Add("""" & arg.Replace("\"c, "/"c).Replace("""", "\""").Replace("$", "\$").Replace("`", "\`") & """")
        Next
        Dim info As New ProcessStartInfo("/usr/bin/lame", String.Join(" ", line)) With {.UseShellExecute = False}
        Try
            Using p As Process = Process.Start(info)
                p.WaitForExit()
                Return p.ExitCode
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("lame stand-in: cannot start /usr/bin/lame: " & ex.Message)
            Return 127
        End Try
    End Function

End Module
