''' <summary>
''' A Windows Forms window that finds MKV files in a folder, lists their audio and subtitle tracks,
''' and remuxes the checked files with MKVToolNix's mkvmerge so that only the chosen tracks are
''' kept. On load it restores saved settings and locates the MKVToolNix folder, which is kept in
''' Media.MKV_Pfad and used for every tool launch. A search reads track details for each file into
''' MediaInfos. RefreshMediaList then filters that list by the track-count settings, fills lvMKV,
''' and collects the languages and codecs found into the filter text boxes. Conversion needs a
''' search first: for each checked item it reads the full path from the item's Tag, builds mkvmerge
''' arguments from those text boxes, runs the tool while parsing its progress, and then places the
''' output according to the selected radio button.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Holds MKV_Pfad, the MKVToolNix folder that each tool launch combines with an exe name, and
    ''' also supplies the track details for files. It is set by form load, the folder button and the
    ''' automatic search.
    ''' </summary>
    Private Media As New cMedia
    ''' <summary>
    ''' One entry per .mkv file found by the last search, in sorted file order. RefreshMediaList
    ''' filters it for display, and conversion looks files up in it. A new search replaces it and
    ''' cbFileType_SelectedIndexChanged clears it.
    ''' </summary>
    Private MediaInfos As New List(Of cMediaInfo)

    ''' <summary>
    ''' all selectables will e marked
    ''' </summary>
    Private Sub AllesMarkierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllesMarkierenToolStripMenuItem.Click
        ' This only sets the Checked flag; conversion later processes exactly the checked items.
        For Each item As ListViewItem In lvMKV.Items
            item.Checked = True
        Next
    End Sub

    Private Sub AuswahlUmkehrenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuswahlUmkehrenToolStripMenuItem.Click
        For Each item As ListViewItem In lvMKV.Items
            ' Each item is flipped on its own, so checked items become unchecked and unchecked
            ' items become checked.
            item.Checked = Not item.Checked
        Next
    End Sub

    Private Sub NichtsAuswählenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NichtsAuswählenToolStripMenuItem.Click
        For Each item As ListViewItem In lvMKV.Items
            item.Checked = False
        Next
    End Sub

    Private Sub btFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFolder.Click
        Dim fbdSearch As New FolderBrowserDialog
        fbdSearch.Description = mSpeech.fbdDescSearch
        fbdSearch.ShowNewFolderButton = False
        ' The dialog opens at the current folder only if that folder still exists; otherwise it
        ' opens at its default location.
        If IO.Directory.Exists(tbFolder.Text) Then fbdSearch.SelectedPath = tbFolder.Text
        If fbdSearch.ShowDialog = DialogResult.OK Then tbFolder.Text = fbdSearch.SelectedPath
    End Sub

    Private Sub btMKV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMKV.Click
        Dim fbdMKV As New FolderBrowserDialog
        fbdMKV.Description = mSpeech.fbdDescMKV
        fbdMKV.ShowNewFolderButton = False
        If IO.Directory.Exists(tbMKVToolnix.Text) Then fbdMKV.SelectedPath = tbMKVToolnix.Text
        If fbdMKV.ShowDialog = DialogResult.OK Then
            Media.MKV_Pfad = fbdMKV.SelectedPath
            ' The trailing backslash is needed because the check below joins the path and the file
            ' name by plain concatenation.
            If Not Media.MKV_Pfad.EndsWith("\") Then Media.MKV_Pfad &= "\"
            If Not IO.File.Exists(Media.MKV_Pfad & "mkvinfo.exe") Then
                ' A folder without mkvinfo.exe is rejected. Clearing the path also empties the
                ' text box, and GetMKVToolNixVersion then returns at once.
                Media.MKV_Pfad = ""
                msgHinweis(mSpeech.strNoMKV)
            End If
            tbMKVToolnix.Text = Media.MKV_Pfad
            GetMKVToolNixVersion(Media.MKV_Pfad)
        End If
    End Sub

    Private Sub btConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConvert.Click
        ' Start of the whole batch, used for the overall remaining-time estimate.
        Dim starttime As Date = Now
        Dim intSelectedItems As Integer = 0
        pbFile.Maximum = 100
        pbFile.Minimum = 0
        pbFile.Value = 0
        For Each lvItem As ListViewItem In lvMKV.Items
            If lvItem.Checked Then intSelectedItems += 1
        Next
        ' The overall bar gets 100 steps per checked file, so 3 checked files give a range of 0 to
        ' 300.
        pbComplete.Maximum = 100 * intSelectedItems
        pbComplete.Minimum = 0
        pbComplete.Value = 0
        ' From here on the counter is reused as the zero-based index of the file being processed.
        ' It advances for every checked file.
        intSelectedItems = 0
        ' The keys "OK" and "FAIL" are used later to mark each processed item in the list.
        Dim ilLV As New ImageList
        ilLV.ColorDepth = ColorDepth.Depth32Bit
        ilLV.Images.Add("OK", My.Resources.OK)
        ilLV.Images.Add("FAIL", My.Resources.Fail)
        lvMKV.SmallImageList = ilLV

        ' When track-ID mode is used, isOnlyID fills these strings with comma-terminated ID lists.
        Dim arrAudiotracks As String = ""
        Dim arrSubtitletracks As String = ""

        Dim StrFolder As String = ""
        ' For the new-folder option the target folder is chosen once for the whole batch.
        ' Cancelling the dialog aborts before any file is touched.
        If rbNewFolder.Checked Then
            Dim fbdMKV As New FolderBrowserDialog
            fbdMKV.Description = mSpeech.strFolderDialog
            If fbdMKV.ShowDialog() <> DialogResult.OK Then Exit Sub
            StrFolder = fbdMKV.SelectedPath
        End If
        ' Index 1 means the box holds track IDs rather than languages. The input is checked once,
        ' before any file is processed.
        If cbAudioTyp.SelectedIndex = 1 Then
            If Not isOnlyID(tbAudio.Text, arrAudiotracks) Then
                MsgBox(mSpeech.LocRM.GetString("strErrorTrackID_Audio"))
                Exit Sub
            End If
        End If
        If cbSubtitleTyp.SelectedIndex = 1 Then
            If Not isOnlyID(tbSubtiles.Text, arrSubtitletracks) Then
                MsgBox(mSpeech.LocRM.GetString("strErrorTrackID_Subtitle"))
                Exit Sub
            End If
        End If

        For Each foundItem As ListViewItem In lvMKV.Items
            If foundItem.Checked Then
                ' The Tag holds the full path that RefreshMediaList stored for this item.
                Dim strFilename_orig As String = foundItem.Tag.ToString
                'Ziel
                Dim strFilename_Dest As String = System.IO.Path.Combine( _
                                                 IO.Path.GetDirectoryName(strFilename_orig), _
                                                 "Remux", _
                                                 IO.Path.GetFileName(strFilename_orig))
                ' Select Case True takes the first checked radio button. If none of the listed
                ' cases applies (the move option), the output stays in a "Remux" subfolder next to
                ' the source file.
                Select Case True
                    Case rbRenameFile.Checked, rbDelete.Checked
                        ' The output is first written next to the original under a temporary
                        ' ".remux" name, and is swapped onto the original path after a successful
                        ' run.
                        strFilename_Dest = strFilename_orig & ".remux"
                    Case rbNewFolder.Checked
                        If cbPreserveFolder.Checked Then
                            ' Example: with tbFolder "D:\Films" and a source "D:\Films\A\x.mkv",
                            ' the default target "D:\Films\A\Remux\x.mkv" becomes "A\Remux\x.mkv".
                            ' Combined with "E:\Out" this gives "E:\Out\A\Remux\x.mkv", and the
                            ' next line turns it into "E:\Out\A\x.mkv".
                            strFilename_Dest = System.IO.Path.Combine( _
                            StrFolder, strFilename_Dest.Substring(Me.tbFolder.Text.Length).TrimStart(IO.Path.DirectorySeparatorChar))
                            ' Replace removes every "\Remux\" segment in the path, not just the
                            ' one added above.
                            strFilename_Dest = strFilename_Dest.Replace(IO.Path.DirectorySeparatorChar & "Remux" & IO.Path.DirectorySeparatorChar, IO.Path.DirectorySeparatorChar)
                            If Not IO.Directory.Exists(IO.Path.GetDirectoryName(strFilename_Dest)) Then
                                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strFilename_Dest))
                            End If
                        Else
                            ' Without preserving folders, every output goes directly into the
                            ' chosen folder under its original file name.
                            strFilename_Dest = System.IO.Path.Combine(StrFolder, IO.Path.GetFileName(strFilename_Dest))
                        End If
                End Select
                ' Pipes stand in for double quotes while the argument is assembled. They are
                ' turned into quotes just before the process starts.
                Dim strArgument As String = "-o |" & strFilename_Dest & "| "
                ' Each flag becomes False when every track of that kind is kept. The file is
                ' remuxed only if at least one flag stays True.
                Dim OptimizeAudio As Boolean = True
                Dim OptimizeSub As Boolean = True

                'Media-Info ermitteln
                Dim miFile As cMediaInfo = Media.GetMedia(strFilename_orig, MediaInfos)

                'mkvmerge-Parameter generieren
                'Audio
                Dim strAudioStream As String = "-a "
                Dim iSelectedAudio As Integer = 0
                For Each AudioStream As cAudio In miFile.Audio
                    Select Case cbAudioTyp.SelectedIndex
                        Case 0
                            ' Language mode is a case-insensitive substring test against the whole
                            ' box, so with "ger, eng" in the box, tracks tagged "ger" or "eng" are
                            ' kept. If the codec option is checked, the Codec_ID must also appear
                            ' in the codec box.
                            If tbAudio.Text.ToLower.Contains(AudioStream.Language.ToLower) Then
                                'Sprache übereinstimmend
                                If Not cbOnlyAudioCodecs.Checked Then
                                    'alle Codecs nehmen
                                    strAudioStream &= AudioStream.Track_ID & ","
                                    iSelectedAudio += 1
                                Else
                                    If tbAudioCodecs.Text.ToLower.Contains(AudioStream.Codec_ID.ToLower) Then
                                        'Codec übereinstimmend
                                        strAudioStream &= AudioStream.Track_ID & ","
                                        iSelectedAudio += 1
                                    End If
                                End If
                            End If
                        Case 1
                            ' Wrapping both sides in commas makes the match exact. With the list
                            ' "2,3," the text ",2,3," contains ",3," but not ",23,", so track 23
                            ' does not match.
                            If ("," & arrAudiotracks).Contains("," & AudioStream.Track_ID.ToString & ",") Then
                                'Track-ID übereinstimmend, um später nur die Tonspuren mit diesen behalten werden
                                strAudioStream &= AudioStream.Track_ID & ","
                                iSelectedAudio += 1
                            End If
                    End Select
                Next
                ' Removes the last comma, so "-a 1,2," becomes "-a 1,2". With no match the string
                ' stays "-a ".
                strAudioStream = strAudioStream.TrimEnd(","c)
                ' As with subtitles below, "-a" alone becomes "-A", which drops all audio tracks.
                If strAudioStream.Trim = "-a" Then strAudioStream = "-A"
                ' If no track is dropped, audio does not need remuxing. A file with no audio
                ' tracks gives 0 = 0, so it also counts as unchanged.
                If miFile.Audio.Count = iSelectedAudio Then OptimizeAudio = False

                'Subtitle
                Dim strSubstream As String = "-s "
                Dim iSelectedSub As Integer = 0
                ' Subtitles use the same language, codec and track-ID rules as the audio loop
                ' above.
                For Each Substream As cSubtitles In miFile.Subtitles
                    Select Case cbSubtitleTyp.SelectedIndex
                        Case 0
                            If tbSubtiles.Text.ToLower.Contains(Substream.Language.ToLower) Then
                                'Sprache übereinstimmend
                                If Not cbOnlySubtileCodecs.Checked Then
                                    'alle Codecs nehmen
                                    strSubstream &= Substream.Track_ID & ","
                                    iSelectedSub += 1
                                Else
                                    If tbSubtitleCodecs.Text.ToLower.Contains(Substream.Codec_ID.ToLower) Then
                                        'Codec übereinstimmend
                                        strSubstream &= Substream.Track_ID & ","
                                        iSelectedSub += 1
                                    End If
                                End If
                            End If
                        Case 1
                            If ("," & arrSubtitletracks).Contains("," & Substream.Track_ID.ToString & ",") Then
                                'Track-ID übereinstimmend, um später nur die Tonspuren mit diesen behalten werden
                                strSubstream &= Substream.Track_ID & ","
                                iSelectedSub += 1
                            End If
                    End Select
                Next

                strSubstream = strSubstream.TrimEnd(","c)
                If strSubstream.Trim = "-s" Then strSubstream = "-S"
                ' Example of the full argument: -o |X.mkv.remux| -s 3 -a 1,2 --ui-language en
                ' |X.mkv|
                If miFile.Subtitles.Count = iSelectedSub Then OptimizeSub = False

                'Argument mit Media-Infos bauen
                strArgument &= strSubstream & " " & strAudioStream & " --ui-language en |" & strFilename_orig & "|"


                ' Files that would lose no track are skipped without running mkvmerge, but the
                ' index still advances below.
                If OptimizeAudio Or OptimizeSub Then
                    Dim strArgError As String = ""
                    Dim filestarttime As Date = Now
                    ' The original timestamps are read before mkvmerge runs, so they can be copied
                    ' to the output afterwards.
                    Dim creationtime_orig As Date = IO.File.GetCreationTime(strFilename_orig)
                    Dim accesstime_orig As Date = IO.File.GetLastAccessTime(strFilename_orig)
                    Dim writetime_orig As Date = IO.File.GetLastWriteTime(strFilename_orig)

                    foundItem.Selected = True
                    foundItem.EnsureVisible()
                    Status("[0%] " & mSpeech.strRemoveAudiostream & " '" & System.IO.Path.GetFileNameWithoutExtension(strFilename_orig) & "' ...")
                    Dim process As New Process()
                    ' Output can only be redirected when UseShellExecute is False; the window is
                    ' hidden and the output is read below.
                    process.StartInfo.UseShellExecute = False
                    process.StartInfo.RedirectStandardOutput = True
                    process.StartInfo.RedirectStandardError = True
                    process.StartInfo.CreateNoWindow = True
                    process.StartInfo.WorkingDirectory = Application.StartupPath
                    process.StartInfo.FileName = System.IO.Path.Combine(Media.MKV_Pfad, "mkvmerge.exe")
                    process.StartInfo.Arguments = strArgument.Replace("|", """")
                    ' strArgError collects the command line and all non-progress output. It is
                    ' written to Error.txt only when no output file appears.
                    strArgError = Now.ToString & vbCrLf
                    strArgError &= "Process-Workdir: " & process.StartInfo.WorkingDirectory & vbCrLf
                    strArgError &= "Process-FileName: " & process.StartInfo.FileName & vbCrLf
                    strArgError &= "Process-Arguments: " & process.StartInfo.Arguments & vbCrLf

                    process.Start()
                    ' The loop polls every 50 ms and calls DoEvents so the window keeps
                    ' repainting. ReadLine itself waits until a line arrives.
                    While Not process.HasExited
                        System.Threading.Thread.Sleep(50)
                        Application.DoEvents()
                        Dim outputLine As String = ""
                        Try
                            ' At the end of the stream ReadLine returns Nothing, so ToString
                            ' throws and the empty Catch leaves outputLine as "".
                            outputLine = process.StandardOutput.ReadLine.ToString()
                        Catch ex As Exception
                        End Try

                        If outputLine.StartsWith("Progress") Then
                            ' For a line "Progress: 45%", Substring(10) gives "45%" and the result
                            ' is 45.
                            Dim ProgressNumber As Integer = CInt(outputLine.Substring(10).Replace("%", "").Trim())
                            Try
                                pbFile.Value = ProgressNumber
                                ' Example: with 3 files and the second file (index 1) at 40%, the
                                ' overall value is 140 of 300.
                                pbComplete.Value = (100 * intSelectedItems) + ProgressNumber
                            Catch ex As Exception
                            End Try

                            Dim TimeSpanTotal As Double = DateDiff(DateInterval.Second, starttime, Now)
                            ' Remaining time is elapsed / value * maximum - elapsed. With 70 s
                            ' elapsed at 140 of 300, this gives 70/140*300 - 70 = 80 s.
                            ' FormatSeconds returns "" for values it cannot convert.
                            Dim TimeSpanTotalRest As Double = ((TimeSpanTotal / pbComplete.Value) * pbComplete.Maximum) - TimeSpanTotal
                            Dim TimeSpanFile As Double = DateDiff(DateInterval.Second, filestarttime, Now)
                            Dim TimeSpanFileRest As Double = ((TimeSpanFile / pbFile.Value) * pbFile.Maximum) - TimeSpanFile
                            ' 100 / 300 * 140 shows 46.67%.
                            lbProgressAll.Text = mSpeech.strProgress & ": " & Format((100 / pbComplete.Maximum) * pbComplete.Value, "##0.00") & "%"
                            lbProgressFile.Text = mSpeech.strProgress & ": " & Format(ProgressNumber, "##0") & "%"
                            lbProgressAll.Text &= " [" & Me.FormatSeconds(TimeSpanTotalRest, "HH:mm:ss") & "]"
                            lbProgressFile.Text &= " [" & Me.FormatSeconds(TimeSpanFileRest, "HH:mm:ss") & "]"
                            Status("[" & Format(ProgressNumber, "##0") & "%] " & mSpeech.strRemoveAudiostream & " '" & System.IO.Path.GetFileNameWithoutExtension(strFilename_orig) & "' ...")
                            Application.DoEvents()
                        Else
                            strArgError &= outputLine & vbCrLf
                        End If
                    End While
                    ' Output left unread after the process exits, plus everything on standard
                    ' error, goes into the log.
                    strArgError &= process.StandardOutput.ReadToEnd & process.StandardError.ReadToEnd
                    process.Dispose()
                    strArgError &= "--------------------------------------" & vbCrLf & vbCrLf

                    ' Timestamps are copied only when the option is on and an output file exists.
                    If chkDateTime.Checked AndAlso IO.File.Exists(strFilename_Dest) Then
                        System.IO.File.SetCreationTime(strFilename_Dest, creationtime_orig)
                        System.IO.File.SetLastAccessTime(strFilename_Dest, accesstime_orig)
                        System.IO.File.SetLastWriteTime(strFilename_Dest, writetime_orig)
                    End If
                    ' Only the rename and delete modes swap files. The other modes leave the
                    ' output where mkvmerge wrote it and set no status icon.
                    If rbRenameFile.Checked Or rbDelete.Checked Then
                        If IO.File.Exists(strFilename_Dest) Then
                            ' Sizes are read while both files still exist, because after the swap
                            ' below the original path points at the new file. A larger output
                            ' gives a negative difference, which FormatBytes shows with a minus sign.
                            Dim lngSizeDiff As Long = My.Computer.FileSystem.GetFileInfo(strFilename_orig).Length - My.Computer.FileSystem.GetFileInfo(strFilename_Dest).Length
                            foundItem.SubItems(1).Text = FormatBytes(My.Computer.FileSystem.GetFileInfo(strFilename_orig).Length) & " (" & FormatBytes(lngSizeDiff) & ")"
                            ' Passing True lets an existing .bak file be overwritten.
                            If rbRenameFile.Checked Then My.Computer.FileSystem.MoveFile(strFilename_orig, strFilename_orig & ".bak", True)
                            If rbDelete.Checked Then IO.File.Delete(strFilename_orig)
                            ' The remuxed file takes over the original name, so the list entry now
                            ' refers to the new file.
                            IO.File.Move(strFilename_Dest, strFilename_orig)
                            foundItem.ImageKey = "OK"
                        Else
                            foundItem.ImageKey = "FAIL"
                            ' The True argument appends to Error.txt in the application folder, so
                            ' the logs of several failures accumulate there.
                            My.Computer.FileSystem.WriteAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "Error.txt"), strArgError, True)
                        End If
                    End If
                End If
                ' Counting skipped files too keeps the overall bar in step with the number of
                ' checked files.
                intSelectedItems += 1
            End If
        Next
        ' Resets the bars, labels and status once the batch is finished.
        pbComplete.Value = 0
        pbFile.Value = 0
        lbProgressAll.Text = ""
        lbProgressFile.Text = ""
        Status(mSpeech.strWaiting)
    End Sub

    Private Function isOnlyID(ByVal strText As String, ByRef strNewText As String) As Boolean
        ' Semicolons become commas, spaces are removed and a comma is appended. For example, "2;
        ' 3" becomes "2,3,".
        strNewText = strText.Replace(";", ",").Replace(" ", "") & ","
        ' Valid input is digits with separators only: "2,3," reduces to "23", which is numeric.
        ' Empty input reduces to "", which is not numeric.
        Return IsNumeric(strNewText.Replace(",", ""))
    End Function

    Private Sub btSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSearch.Click
        If Not System.IO.Directory.Exists(tbFolder.Text) Then
            msgHinweis(mSpeech.strFolderNotExist)
            Exit Sub
        End If
        ' Searching needs mkvinfo.exe in the configured folder.
        If Not System.IO.File.Exists(System.IO.Path.Combine(Media.MKV_Pfad, "mkvinfo.exe")) Then
            msgHinweis(mSpeech.strNoMKVToolnix)
            Exit Sub
        End If

        ' The folder controls stay disabled until RefreshMediaList enables them again.
        gbSelectFolder.Enabled = False
        Dim di As sDirInfo = cFileSystem.GetFilesRecursive(Me.tbFolder.Text, {".mkv"}, lbStatus, cbSubFolders.Checked)
        ' Sorting sets the display order and the status counter order to the ordinal string order
        ' of the full paths.
        di.Dateinamen.Sort()

        'Einstellungen
        Dim intMinAudiotracks As Integer = CInt(Me.nudAudio.Value)
        Dim intMinSubtitletracks As Integer = CInt(Me.nudSubtitle.Value)

        'Neue Suche
        Me.lvMKV.Items.Clear()
        ' The convert controls stay disabled until the refreshed list contains at least one item.
        gbKonvertieren.Enabled = False
        tbAudioCodecs.Text = ""
        tbAudio.Text = ""
        tbSubtitleCodecs.Text = ""
        tbSubtiles.Text = ""
        Dim i As Integer = 1
        ' A new search discards the previous results completely.
        Me.MediaInfos = New List(Of cMediaInfo)
        For Each FileItem As String In di.Dateinamen

            ' Shows the file's position and the total number of files before its details are read.
            Status("[" & i.ToString & "/" & di.Dateinamen.Count & "] " & mSpeech.strReadingInfo & " '" & IO.Path.GetFileNameWithoutExtension(FileItem) & "'")
            i += 1
            MediaInfos.Add(Media.GetMediaInfo(FileItem))
        Next
        RefreshMediaList()
        If lvMKV.Items.Count = 0 Then
            msgHinweis(mSpeech.strNoFiles)
        End If
    End Sub

    Public Function FormatSeconds(ByVal nSeconds As Double, Optional ByVal sFormat As String = "HH:mm:ss") As String
        Try
            ' The factor is 1/86400, which turns seconds into the day fraction used by OLE dates.
            ' For example, 3725 s gives 01:02:05 with the default format.
            Return Date.FromOADate(nSeconds * 0.0000115740740740741).ToString(sFormat)
        Catch ex As Exception
            ' Values outside the OLE date range make FromOADate throw, and the empty string is
            ' returned instead.
            Return ""
        End Try
    End Function

    Private Sub GetMKVToolNixVersion(ByVal strPath As String)

        'Aktuelle Version festhalten
        If Media.MKV_Pfad = "" Then Exit Sub

        Dim process As New Process()
        process.StartInfo.UseShellExecute = False
        process.StartInfo.RedirectStandardOutput = True
        process.StartInfo.RedirectStandardError = True
        process.StartInfo.CreateNoWindow = True
        process.StartInfo.WorkingDirectory = Application.StartupPath
        process.StartInfo.FileName = System.IO.Path.Combine(Media.MKV_Pfad, "mkvmerge.exe")
        ' With --check-for-updates, mkvmerge prints key=value lines, which the loop below picks
        ' apart.
        process.StartInfo.Arguments = "--check-for-updates"
        process.Start()
        Dim strOnline As String = ""
        Dim strVersion As String = ""
        Dim strURL As String = ""
        ' The loop ends only when ReadLine returns Nothing at the end of the stream and the
        ' ToString call throws.
        While True
            System.Threading.Thread.Sleep(10)
            Application.DoEvents()
            Dim outputLine As String = ""
            Try
                outputLine = process.StandardOutput.ReadLine.ToString()
            Catch ex As Exception
                Exit While
            End Try
            Select Case True
                Case outputLine.ToLower.StartsWith("running_version")
                    ' Keeps everything after the first "=" as the value.
                    strVersion = outputLine.Substring(outputLine.IndexOf("=") + 1)
                Case outputLine.ToLower.StartsWith("available_version")
                    strOnline = outputLine.Substring(outputLine.IndexOf("=") + 1)
                Case outputLine.ToLower.StartsWith("download_url")
                    strURL = outputLine.Substring(outputLine.IndexOf("=") + 1)
            End Select
        End While
        ' Equal values, including both empty when nothing was printed, give a plain label.
        ' Otherwise the label becomes a link.
        If strOnline = strVersion Then
            Me.lbMKVVer.Text = "MKVToolNix: " & strVersion
            Me.lbMKVVer.Tag = ""
            Me.lbMKVVer.IsLink = False
        Else
            Me.lbMKVVer.Text = "MKVToolNix Update: " & strVersion & " -> " & strOnline
            ' The download URL is kept in the Tag, which lbMKVVer_Click opens.
            Me.lbMKVVer.Tag = strURL
            Me.lbMKVVer.IsLink = True
        End If
    End Sub

    Public Function GetVersion(Optional ByVal withDate As Boolean = True) As String
        ' The build number is read as days after 01.01.2000. For example, build 100 gives
        ' 10.04.2000.
        Dim strDate As String = Format(DateAdd(DateInterval.Day, My.Application.Info.Version.Build, CDate("01.01.2000")), "dd.MM.yyyy")
        ' Zero-based day of that year: 10.04.2000 gives 100, so the result is "Major.Minor.100
        ' (10.04.2000)".
        Dim lngDayOfYear As Long = DateDiff(DateInterval.Day, CDate("01.01." & Year(CDate(strDate))), CDate(strDate))
        Dim strVersion As String = lngDayOfYear.ToString
        If withDate Then
            Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & strVersion & " (" & strDate & ")"
        Else
            Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & strVersion
        End If
    End Function

    Private Function isMKVToolNix(ByVal strPath As String) As Boolean
        ' A folder counts as MKVToolNix only if both mkvinfo.exe and mkvmerge.exe are present.
        If Not strPath.EndsWith("\") Then strPath &= "\"
        If Not IO.File.Exists(strPath & "mkvinfo.exe") Then Return False
        If Not IO.File.Exists(strPath & "mkvmerge.exe") Then Return False
        Return True
    End Function

    Private Sub lvResize()
        ' Columns 1 to 4 get fixed or quarter widths, and column 0 takes what is left.
        Me.lvMKV.Columns(1).Width = 80
        Me.lvMKV.Columns(2).Width = 60
        Me.lvMKV.Columns(3).Width = CInt(Me.lvMKV.Width / 4)
        Me.lvMKV.Columns(4).Width = CInt(Me.lvMKV.Width / 4)
        Dim intWidth As Integer = Me.lvMKV.Columns(1).Width + Me.lvMKV.Columns(2).Width + Me.lvMKV.Columns(3).Width + Me.lvMKV.Columns(4).Width
        ' Example: with an 800-pixel list, columns 1 to 4 take 80+60+200+200 = 540 pixels. Column
        ' 0 gets 800 - 540 minus the scrollbar width minus 4.
        Me.lvMKV.Columns(0).Width = Me.lvMKV.Width - intWidth - (SystemInformation.VerticalScrollBarWidth + 4)
    End Sub

    Private Sub msgHinweis(ByVal strText As String)
        ' The message box title comes from the localized resources.
        MsgBox(strText, MsgBoxStyle.Information, mSpeech.LocRM.GetString("strMSG_Title"))
    End Sub

    Private Sub SearchMKVToolNix()
        ' Candidates are checked in this order: the application's folder, then Program Files, then
        ' Program Files (x86).
        Dim strFolders() As String = {System.IO.Path.GetDirectoryName(Application.ExecutablePath), _
                                      System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "MKVToolNix"), _
                                      System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), "MKVToolNix")}
        For Each strPath As String In strFolders
            If isMKVToolNix(strPath) Then
                ' The first match wins. If no candidate matches, MKV_Pfad keeps its previous
                ' value.
                Media.MKV_Pfad = strPath
                Exit For
            End If
        Next
        tbMKVToolnix.Text = Media.MKV_Pfad
        GetMKVToolNixVersion(Media.MKV_Pfad)
    End Sub

    Public Function FormatBytes(ByVal Bytes As Long) As String
        Dim Neg As Boolean = False
        ' The sign is removed here and put back after scaling.
        If Bytes < 0 Then Bytes *= -1 : Neg = True
        Dim Len As Double = Bytes
        Dim Order As Integer = 0
        Dim SizeOrder As String() = New String() {"0 bytes", "0.00 KB", "0.00 MB", "0.00 GB", "0.00 TB", "0.00 PB", "0.00 EB"}
        ' Each step divides by 1024 and truncates to two decimals. For example, 1536 becomes 1.5
        ' with "0.00 KB" and shows "1.50 KB"; 1048576 takes two steps and shows "1.00 MB".
        While Order < SizeOrder.Length AndAlso Len >= 1024
            Len = CLng(Math.Truncate(100 * Len / 1024)) / 100
            Order += 1
        End While
        ' A negative input, such as a size difference, is shown with a minus sign.
        If Neg Then Len *= -1
        Return Format(Len, SizeOrder(Order))
    End Function

    Private Sub Status(ByVal strText As String)
        ' DoEvents repaints the label right away, even during long loops.
        Me.lbStatus.Text = strText
        Application.DoEvents()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' These settings are read back in frmMain_Load.
        My.Settings.mkvtoolnix = Me.tbMKVToolnix.Text
        My.Settings.Rename = Me.rbRenameFile.Checked
        My.Settings.Move = Me.rbFolder.Checked
        My.Settings.Delete = Me.rbDelete.Checked
        My.Settings.UseDateTime = Me.chkDateTime.Checked
        My.Settings.NewFolder = Me.rbNewFolder.Checked
        My.Settings.PreserveFolder = Me.cbPreserveFolder.Checked
        My.Settings.Save()
        ' Pairs with the PowerSaveOff call made when the form loads.
        cPowerManager.PowerSaveOn()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cPowerManager.PowerSaveOff()
        ' The title combines the application title with GetVersion.
        Me.Text = My.Application.Info.Title & ", v" & GetVersion()

        Me.Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)

        ' Setting index 0 raises the change handlers, which select language mode.
        Me.cbAudioTyp.SelectedIndex = 0
        Me.cbSubtitleTyp.SelectedIndex = 0
        'Settings
        Me.tbMKVToolnix.Text = My.Settings.mkvtoolnix
        Me.rbRenameFile.Checked = My.Settings.Rename
        Me.rbFolder.Checked = My.Settings.Move
        Me.rbDelete.Checked = My.Settings.Delete
        Me.chkDateTime.Checked = My.Settings.UseDateTime
        Me.rbNewFolder.Checked = My.Settings.NewFolder
        Me.cbPreserveFolder.Checked = My.Settings.PreserveFolder

        ' A saved folder is kept only if it still holds both tools. A missing or invalid folder
        ' triggers the automatic search.
        If System.IO.Directory.Exists(Me.tbMKVToolnix.Text) Then
            If Not isMKVToolNix(Me.tbMKVToolnix.Text) Then
                Me.tbMKVToolnix.Text = ""
                SearchMKVToolNix()
            End If
        Else
            SearchMKVToolNix()
        End If
        ' The text box is the final source for the path, whether it came from the settings or from
        ' the search.
        Media.MKV_Pfad = Me.tbMKVToolnix.Text
        GetMKVToolNixVersion(Media.MKV_Pfad)
        lvResize()
        ' The size and duration columns are right-aligned.
        Me.lvMKV.Columns(1).TextAlign = HorizontalAlignment.Right
        Me.lvMKV.Columns(2).TextAlign = HorizontalAlignment.Right
        Status(mSpeech.strWaiting)
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        lvResize()
    End Sub

    Private Sub lvMKV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvMKV.DoubleClick
        If lvMKV.SelectedItems.Count = 0 Then Exit Sub
        ' A double click toggles the item's check mark and opens the file in mmg.exe if that is
        ' present.
        lvMKV.SelectedItems(0).Checked = Not lvMKV.SelectedItems(0).Checked
        If Not System.IO.File.Exists(System.IO.Path.Combine(Media.MKV_Pfad, "mmg.exe")) Then
            msgHinweis(mSpeech.strMKVmergeGUI)
        Else
            Try
                Dim process As New Process
                process.StartInfo.FileName = System.IO.Path.Combine(Media.MKV_Pfad, "mmg.exe")
                ' The path is quoted so that spaces in it survive on the command line. Launch
                ' errors are ignored.
                process.StartInfo.Arguments = """" & lvMKV.SelectedItems(0).Tag.ToString & """"
                process.Start()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub tbFolder_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tbFolder.DragDrop
        Dim Files As DataObject = CType(e.Data, DataObject)
        If Files.GetDataPresent(DataFormats.FileDrop) Then
            Dim strDrop() As String = CType(Files.GetData(DataFormats.FileDrop), String())
            ' Only a single dropped item that is an existing directory is accepted. It then starts
            ' a search directly.
            If strDrop.Count > 1 Or Not System.IO.Directory.Exists(strDrop(0)) Then
                msgHinweis(mSpeech.strFolderDragDrop)
            Else
                If System.IO.Directory.Exists(strDrop(0)) Then
                    Me.tbFolder.Text = strDrop(0)
                    btSearch_Click(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub tbFolder_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tbFolder.DragEnter
        Dim Files As DataObject = CType(e.Data, DataObject)
        If Files.GetDataPresent(DataFormats.FileDrop) Then
            ' Any file drop is allowed here; the content is checked when it is dropped.
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub cbAudioTyp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAudioTyp.SelectedIndexChanged
        Select Case Me.cbAudioTyp.SelectedIndex
            Case 0
                ' Language mode restores the full language list that RefreshMediaList stored in
                ' the Tag. ID mode clears the box and disables the codec filter.
                Me.tbAudio.Text = CStr(Me.tbAudio.Tag)
                Me.cbOnlyAudioCodecs.Enabled = True
                Me.tbAudioCodecs.Enabled = True
            Case 1
                Me.tbAudio.Text = ""
                Me.cbOnlyAudioCodecs.Enabled = False
                Me.tbAudioCodecs.Enabled = False
        End Select
    End Sub

    Private Sub cbSubtitleTyp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSubtitleTyp.SelectedIndexChanged
        Select Case Me.cbSubtitleTyp.SelectedIndex
            Case 0
                Me.tbSubtiles.Text = CStr(Me.tbSubtiles.Tag)
                Me.cbOnlySubtileCodecs.Enabled = True
                Me.tbSubtitleCodecs.Enabled = True
            Case 1
                Me.tbSubtiles.Text = ""
                Me.cbOnlySubtileCodecs.Enabled = False
                Me.tbSubtitleCodecs.Enabled = False
        End Select
    End Sub

    Private Sub lbMKVVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbMKVVer.Click
        ' An empty Tag means no update link is set.
        If CStr(Me.lbMKVVer.Tag) = "" Then
            Exit Sub
        Else
            Dim process As New Process
            ' The URL is started as a process, so the system's default handler opens it.
            process.StartInfo.FileName = Me.lbMKVVer.Tag.ToString
            process.Start()
        End If
    End Sub

    Private Sub RefreshMediaList()
        ' With no gathered files, filtering is skipped, but the controls below are still
        ' re-enabled.
        If MediaInfos.Count > 0 Then
            'Einstellungen
            Dim intMinAudiotracks As Integer = CInt(Me.nudAudio.Value)
            Dim intMinSubtitletracks As Integer = CInt(Me.nudSubtitle.Value)

            'Neue Suche
            Me.lvMKV.Items.Clear()
            Me.tbAudioCodecs.Text = ""
            Me.tbAudio.Text = ""
            Me.tbSubtitleCodecs.Text = ""
            Me.tbSubtiles.Text = ""
            For Each miItem In MediaInfos
                Dim strFileName As String = System.IO.Path.Combine(miItem.Folder, miItem.Filename)
                Dim intAudiotracks As Integer = miItem.Audio.Count
                Dim intSubtitletracks As Integer = miItem.Subtitles.Count
                ' With the minimum at 0, the value -1 lets a file with no tracks pass the strict
                ' test below. Once set, -1 stays in effect for the files that follow.
                If intAudiotracks = 0 And intMinAudiotracks = 0 Then intMinAudiotracks = -1
                If intSubtitletracks = 0 And intMinSubtitletracks = 0 Then intMinSubtitletracks = -1
                ' The test is strictly greater, so with nudAudio at 1 a file needs at least 2
                ' audio tracks to be listed.
                If intAudiotracks > intMinAudiotracks And intSubtitletracks > intMinSubtitletracks Then
                    ' Muss mindestens soviele Audiospuren haben
                    ' Und mindestens so viele Subtitle
                    Dim showentry As Boolean = True
                    ' With this option on, files without subtitles are hidden even when the counts
                    ' pass.
                    If Me.cbIgnoreEmptySubs.Checked Then If intSubtitletracks = 0 Then showentry = False
                    If showentry Then
                        Dim lvItem As ListViewItem = Me.lvMKV.Items.Add(miItem.Filename)
                        lvItem.SubItems.Add(FormatBytes(miItem.Filesize))
                        lvItem.SubItems.Add(Me.FormatSeconds(miItem.Duration))
                        Dim strAudio As String = ""
                        Dim strSub As String = ""
                        For Each Audio As cAudio In miItem.Audio
                            strAudio &= Audio.Track_ID & "-" & Audio.Language & " (" & Audio.Codec_ID & "),  "
                            ' The test is a substring check, so a language already contained in
                            ' the box text is not added again.
                            If Not Me.tbAudio.Text.Contains(Audio.Language) Then
                                Me.tbAudio.Text &= ", " & Audio.Language.Trim
                            End If
                            If Not Me.tbAudioCodecs.Text.Contains(Audio.Codec_ID) Then
                                Me.tbAudioCodecs.Text &= ", " & Audio.Codec_ID.Trim
                            End If
                        Next
                        For Each Subtitle As cSubtitles In miItem.Subtitles
                            strSub &= Subtitle.Track_ID & "-" & Subtitle.Language & " (" & Subtitle.Codec_ID & "),  "
                            If Not Me.tbSubtiles.Text.Contains(Subtitle.Language) Then
                                Me.tbSubtiles.Text &= ", " & Subtitle.Language.Trim
                            End If
                            If Not Me.tbSubtitleCodecs.Text.Contains(Subtitle.Codec_ID) Then
                                Me.tbSubtitleCodecs.Text &= ", " & Subtitle.Codec_ID.Trim
                            End If
                        Next
                        ' Removes the leading ", " left by the appends above.
                        Me.tbAudio.Text = Me.tbAudio.Text.TrimStart(","c).Trim
                        Me.tbSubtiles.Text = Me.tbSubtiles.Text.TrimStart(","c).Trim
                        Me.tbAudioCodecs.Text = Me.tbAudioCodecs.Text.TrimStart(","c).Trim
                        Me.tbSubtitleCodecs.Text = Me.tbSubtitleCodecs.Text.TrimStart(","c).Trim

                        ' Trims the trailing "," from the per-file track summaries.
                        strAudio = strAudio.Trim.TrimEnd(","c)
                        strSub = strSub.Trim.TrimEnd(","c)
                        lvItem.SubItems.Add(strAudio)
                        lvItem.SubItems.Add(strSub)
                        ' The full path in the Tag is used by conversion and by the double-click
                        ' handler.
                        lvItem.Tag = strFileName
                    End If
                End If
            Next
            ' The Tags remember the full language lists so they can be restored when the mode
            ' switches back.
            Me.tbAudio.Tag = Me.tbAudio.Text
            Me.tbSubtiles.Tag = Me.tbSubtiles.Text
        End If

        ' The folder controls are enabled again here, which ends the disabled state set by
        ' btSearch_Click.
        gbSelectFolder.Enabled = True
        Status(mSpeech.strWaiting)
        If Me.lvMKV.Items.Count > 0 Then
            gbKonvertieren.Enabled = True
        End If
    End Sub

    Private Sub nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSubtitle.ValueChanged, nudAudio.ValueChanged
        ' Changing a minimum re-filters the stored results without reading the files again.
        RefreshMediaList()
    End Sub

    Private Sub cbIgnoreEmptySubs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIgnoreEmptySubs.CheckedChanged
        RefreshMediaList()
    End Sub

    Private Sub rbNewFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNewFolder.CheckedChanged
        ' Preserving subfolders only applies to the new-folder option.
        cbPreserveFolder.Enabled = rbNewFolder.Checked
    End Sub

    Private Sub cbFileType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Drops the gathered details and the list, so a new search is needed before converting.
        MediaInfos.Clear()
        lvMKV.Items.Clear()
    End Sub

    Private Sub lvMKV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvMKV.SelectedIndexChanged

    End Sub
End Class
