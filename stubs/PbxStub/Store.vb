' The CF/WebDAV recording store and the reporting server of the stand-in (see PbxStub.vb).

Public Module Store

    ' ------------------------------------------------------------ CF/WebDAV store

    ''' <summary>
    ''' GET of a folder under cfpath: HTML listing; GET of a file: its bytes; DELETE of a file:
    ''' removes it (204). rel is the unescaped path below cfpath.
    ''' </summary>
    Public Function CfStore(ctx As HttpListenerContext, rel As String) As Integer
        Dim parts = rel.Split("/"c).Where(Function(x) x <> "").ToArray()
        If parts.Any(Function(x) x = ".." OrElse x = "." OrElse x.Contains("\")) Then Return Reply(ctx, 403, "text/plain", "403 Forbidden")
        Dim root = Path.Combine(DataDir, "cf")
        Dim local = If(parts.Length = 0, root, Path.Combine(root, Path.Combine(parts)))
        Dim method = ctx.Request.HttpMethod.ToUpperInvariant()
        If Directory.Exists(local) Then
            If method <> "GET" Then Return Reply(ctx, 405, "text/plain", "405 Method Not Allowed")
            Dim urlDir = CfPath & String.Concat(parts.Select(Function(x) x & "/"))
            Return Reply(ctx, 200, "text/html; charset=utf-8", Listing(local, urlDir))
        End If
        If Not File.Exists(local) Then Return Reply(ctx, 404, "text/plain", "404 Not Found")
        Select Case method
            Case "GET"
                Return ReplyBytes(ctx, 200, "application/octet-stream", File.ReadAllBytes(local))
            Case "DELETE"
                File.Delete(local)
                Return ReplyBytes(ctx, 204, "", New Byte() {})
            Case Else
                Return Reply(ctx, 405, "text/plain", "405 Method Not Allowed")
        End Select
    End Function

    ''' <summary>
    ''' One table row a file, oldest first, after a header row (the recorder skips the text before
    ''' the first &lt;/tr&gt;). The row suits both of the recorder's decoders (WebStrgDecode, and
    ''' httpTCDateiLesen for TCR/TMP): cell 1 class="m" "yyyy-MM-dd HH:mm:ss", cell 3 the time,
    ''' cell 5 class="s" the size in bytes, cell 6 the link, whose title holds the full path
    ''' (CF layout) and whose href the bare name (WebDAV layout, TCR/TMP).
    ''' </summary>
    Private Function Listing(dir As String, urlDir As String) As String
        Dim sb As New StringBuilder()
        sb.Append("<html><head><title>Index of " & Esc(urlDir) & "</title></head><body><table>" & vbLf)
        sb.Append("<tr><th>Date</th><th>&nbsp;</th><th>Time</th><th>&nbsp;</th><th>Size</th><th>Name</th></tr>" & vbLf)
        Dim files = New DirectoryInfo(dir).GetFiles().OrderBy(Function(f) f.LastWriteTime).ThenBy(Function(f) f.Name, StringComparer.Ordinal)
        For Each f In files
            Dim t = f.LastWriteTime
            sb.Append("<tr><td class=""m"">" & t.ToString("yyyy-MM-dd HH:mm:ss") & "</td><td>&nbsp;</td><td>" & t.ToString("HH:mm:ss") &
                      "</td><td>&nbsp;</td><td class=""s"">" & f.Length & "</td><td><a title=""" & Esc(urlDir & f.Name) & """ href=""" &
                      Esc(f.Name) & """>" & Esc(f.Name) & "</a></td></tr>" & vbLf)
        Next
        sb.Append("</table></body></html>" & vbLf)
        Return sb.ToString()
    End Function

    ' ------------------------------------------------------------ reporting server

    ''' <summary>
    ''' GET reppath?remote=1&amp;confid=ID answers the records of ID from records.txt;
    ''' &amp;path=FILE notes FILE in paths.txt, &amp;path= (empty) deletes the records of ID.
    ''' </summary>
    Public Function Reporting(ctx As HttpListenerContext) As Integer
        Dim q As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim raw = ctx.Request.RawUrl
        Dim qi = raw.IndexOf("?"c)
        If qi >= 0 Then
            For Each kv In raw.Substring(qi + 1).Split("&"c)
                Dim eq = kv.IndexOf("="c)
                Dim k = If(eq < 0, kv, kv.Substring(0, eq))
                Dim v = If(eq < 0, "", kv.Substring(eq + 1))
                q(Uri.UnescapeDataString(k)) = Uri.UnescapeDataString(v)
            Next
        End If
        Dim confid = If(q.ContainsKey("confid"), q("confid"), "")
        If confid <> "" AndAlso q.ContainsKey("path") Then
            SyncLock DataLock
                If q("path") = "" Then
                    RemoveLines("records.txt", confid)
                    RemoveLines("paths.txt", confid)
                    File.AppendAllText(Path.Combine(DataDir, "deleted.txt"), confid & vbLf)
                Else
                    RemoveLines("paths.txt", confid)
                    File.AppendAllText(Path.Combine(DataDir, "paths.txt"), confid & vbTab & q("path") & vbLf)
                End If
            End SyncLock
        End If
        Dim sb As New StringBuilder("<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<report><summary/>")
        If confid <> "" Then
            For Each r In ReadTable("records.txt")
                If Field(r, 0) <> confid Then Continue For
                sb.Append(vbLf & "<record><id>" & Esc(If(Field(r, 1) = "", confid, Field(r, 1))) & "</id>")
                sb.Append("<time utc=""" & Esc(Field(r, 2)) & """>" & Esc(Field(r, 2)) & "</time>")
                sb.Append("<dir>" & Esc(Field(r, 3)) & "</dir>")
                sb.Append("<pbx>" & Esc(Field(r, 4)) & "</pbx>")
                sb.Append("<alert-duration seconds=""" & Esc(Field(r, 5)) & """/>")
                sb.Append("<call-duration seconds=""" & Esc(Field(r, 6)) & """/>")
                sb.Append("<flow>")
                For k = 7 To Math.Max(7, r.Length - 1) Step 4
                    sb.Append("<ev type=""status""")
                    Dim names = {"ep1_number", "ep1_name", "ep2_number", "ep2_name"}
                    For j = 0 To 3
                        If Field(r, k + j) <> "" Then sb.Append(" " & names(j) & "=""" & Esc(Field(r, k + j)) & """")
                    Next
                    sb.Append("/>")
                Next
                sb.Append("</flow></record>")
            Next
        End If
        sb.Append(vbLf & "</report>" & vbLf)
        Return Reply(ctx, 200, "text/xml; charset=utf-8", sb.ToString())
    End Function

    ''' <summary>Drops the data lines whose first field is confid; other lines stay as they are.</summary>
    Private Sub RemoveLines(name As String, confid As String)
        Dim f = Path.Combine(DataDir, name)
        If Not File.Exists(f) Then Return
        Dim keep = File.ReadAllLines(f, Encoding.UTF8).Where(
            Function(line) line.TrimStart().StartsWith("#") OrElse SplitLine(line)(0) <> confid).ToArray()
        File.WriteAllLines(f, keep, New UTF8Encoding(False))
    End Sub

End Module
