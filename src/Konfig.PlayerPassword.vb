' Saves and restores a password text through the file SPlayer.xml in a TMP folder under the
' Storepath path. WriteplayerPW passes PlayerPW.Text through Form1.AESver and stores the result as
' attribute S2 of element S, and readPlayerPW reads that attribute back through Form1.AESent into
' PlPW.
Imports System.Xml
Imports System.IO
Imports System.Text
Partial Public Class Konfig
    Inherits System.Windows.Forms.Form

    Private Sub WriteplayerPW()
        ' Any failure while creating the folder or writing is skipped silently, so a failed save
        ' shows no message.
        On Error Resume Next
        Dim Directory As DirectoryInfo
        Dim unicode As UnicodeEncoding
        Directory = New DirectoryInfo(Storepath.Text & "TMP")
        If Not Directory.Exists Then
            Directory.Create()
        End If
        unicode = New UnicodeEncoding()
        ' An existing file is overwritten, and UnicodeEncoding writes it as UTF-16.
        Dim xmlDoc = New XmlTextWriter(Directory.FullName & "\" & "SPlayer.xml", unicode)
        With xmlDoc
            .Formatting = Formatting.Indented
            .Indentation = 4
            .WriteStartDocument()
            .WriteStartElement("Player")
            .WriteStartElement("S")
            .WriteAttributeString("S2", Form1.AESver(PlayerPW.Text))
            .WriteEndElement()
            .Close()
        End With
    End Sub

    Public Sub readPlayerPW()
        Dim xmlDoc As XmlReader = Nothing
        Try
            Dim Directory As DirectoryInfo
            ' PlPW is cleared first, so a missing folder, missing file or read error leaves it
            ' empty.
            PlPW = ""
            Directory = New DirectoryInfo(Storepath.Text & "TMP")
            If Not Directory.Exists Then
                Exit Sub
            End If
            ' With no resolver, external resources such as DTDs are not fetched.
            xmlDoc = New XmlTextReader(Directory.FullName & "\" & "SPlayer.xml") With {.XmlResolver = Nothing}
            With xmlDoc
                While .Read
                    If .NodeType = XmlNodeType.Element Then
                        Select Case .Name
                            Case "S"
                                If .AttributeCount > 0 Then
                                    ' Every S element is handled, so if the file holds several,
                                    ' the last S2 value wins.
                                    While .MoveToNextAttribute
                                        Select Case .Name
                                            Case "S2"
                                                PlPW = Form1.AESent(.Value)
                                        End Select
                                    End While
                                End If
                        End Select
                    End If
                End While
                .Close()
            End With
        Catch ex As Exception
            ' Closes the reader so that a failed read does not keep the file open.
            If xmlDoc IsNot Nothing Then xmlDoc.Close()
            Form1.Meldung("Error in rading Player Password", False, False)
        End Try
    End Sub
End Class
