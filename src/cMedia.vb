Public Class cMedia
    ' The MKVToolNix folder, with or without a trailing "\".
    Public MKV_Pfad As String = ""

    ''' <summary>
    ''' reads size, duration, audio and subtitle tracks of a file with mkvinfo.exe
    ''' </summary>
    Public Function GetMediaInfo(ByVal strFilename As String) As cMediaInfo
        Dim miFile As New cMediaInfo
        miFile.Folder = IO.Path.GetDirectoryName(strFilename)
        miFile.Filename = IO.Path.GetFileName(strFilename)
        miFile.Filesize = New IO.FileInfo(strFilename).Length

        Dim process As New Process()
        process.StartInfo.UseShellExecute = False
        process.StartInfo.RedirectStandardOutput = True
        process.StartInfo.CreateNoWindow = True
        process.StartInfo.FileName = System.IO.Path.Combine(MKV_Pfad, "mkvinfo.exe")
        process.StartInfo.Arguments = "--ui-language en """ & strFilename & """"
        process.Start()
        Dim strLines() As String = process.StandardOutput.ReadToEnd.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        process.WaitForExit()

        Dim strType As String = ""
        Dim intID As Integer = 0
        Dim strLanguage As String = ""
        Dim strCodec As String = ""
        For i As Integer = 0 To strLines.Length
            ' A track's lines stand one level below its "| + Track" line, so a line at that level
            ' or above, or the end of the output, closes the track.
            Dim strLine As String = If(i < strLines.Length, strLines(i), "+")
            Dim strText As String = strLine.TrimStart("|"c, " "c)
            If strLine.IndexOf("+") <= 2 Then
                Select Case strType
                    Case "audio"
                        miFile.Audio.Add(New cAudio With {.Track_ID = intID, .Language = strLanguage, .Codec_ID = strCodec})
                    Case "subtitles"
                        miFile.Subtitles.Add(New cSubtitles With {.Track_ID = intID, .Language = strLanguage, .Codec_ID = strCodec})
                End Select
                strType = ""
                ' English is Matroska's default language: mkvinfo prints no "Language" line for it.
                strLanguage = "eng"
            End If
            Select Case True
                Case strText.StartsWith("+ Duration: ")
                    ' hh:mm:ss.nnnnnnnnn
                    Dim strTime() As String = strText.Substring(12).Split(":"c)
                    miFile.Duration = Val(strTime(0)) * 3600 + Val(strTime(1)) * 60 + Val(strTime(2))
                Case strText.StartsWith("+ Track number: ")
                    ' "1 (track ID for mkvmerge & mkvextract: 0)": the ID that -a and -s take
                    intID = CInt(Val(strText.Substring(strText.LastIndexOf(":") + 1)))
                Case strText.StartsWith("+ Track type: ")
                    strType = strText.Substring(14)
                Case strText.StartsWith("+ Language: ")
                    strLanguage = strText.Substring(12)
                Case strText.StartsWith("+ Codec ID: ")
                    strCodec = strText.Substring(12)
            End Select
        Next
        Return miFile
    End Function

    ''' <summary>
    ''' the list's entry for the file, read anew only when the list has none
    ''' </summary>
    Public Function GetMedia(ByVal strFilename As String, ByVal MediaInfos As List(Of cMediaInfo)) As cMediaInfo
        For Each miItem As cMediaInfo In MediaInfos
            If System.IO.Path.Combine(miItem.Folder, miItem.Filename) = strFilename Then Return miItem
        Next
        Return GetMediaInfo(strFilename)
    End Function
End Class
