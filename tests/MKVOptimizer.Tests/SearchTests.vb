Public Class SearchTests
    Private Shared ReadOnly Folder As String = MakeFolder()

    ' a.mkv: three audio tracks and two subtitles; b.mkv: one audio track; sub/c.MKV: two and one
    Private Shared Function MakeFolder() As String
        Dim strFolder As String = NewFolder()
        MakeMkv(IO.Path.Combine(strFolder, "a.mkv"), ThreeAudioTwoSubs)
        MakeMkv(IO.Path.Combine(strFolder, "b.mkv"), "--language 0:ger a.wav")
        MakeMkv(IO.Path.Combine(strFolder, "sub", "c.MKV"), "--language 0:ger a.wav --language 0:eng a.wav --language 0:ger s.srt")
        Return strFolder
    End Function

    <Fact>
    Public Sub SearchListsTheFilesWithMoreTracksAndTheirTracks()
        Dim f As frmMain = Search(Folder)
        Assert.Equal({"a.mkv", "c.MKV"}, Column(f, 0))
        Assert.Equal(f.FormatBytes(New IO.FileInfo(IO.Path.Combine(Folder, "a.mkv")).Length), Column(f, 1)(0))
        Assert.Equal({"00:00:02", "00:00:02"}, Column(f, 2))
        Assert.Equal("0-ger (A_PCM/INT/LIT),  1-eng (A_PCM/INT/LIT),  2-fre (A_PCM/INT/LIT)", Column(f, 3)(0))
        Assert.Equal({"3-ger (S_TEXT/UTF8),  4-eng (S_TEXT/UTF8)", "2-ger (S_TEXT/UTF8)"}, Column(f, 4))
        Assert.Equal(IO.Path.Combine(Folder, "sub", "c.MKV"), f.lvMKV.Items(1).Tag)
        Assert.Equal("ger, eng, fre", f.tbAudio.Text)
        Assert.Equal("ger, eng", f.tbSubtiles.Text)
        Assert.Equal("A_PCM/INT/LIT", f.tbAudioCodecs.Text)
        Assert.Equal("S_TEXT/UTF8", f.tbSubtitleCodecs.Text)
        Assert.True(f.gbKonvertieren.Enabled)

        ' The list is filtered again from what the search read.
        f.nudAudio.Value = 0
        Assert.Equal({"a.mkv", "b.mkv", "c.MKV"}, Column(f, 0))
        f.cbIgnoreEmptySubs.Checked = True
        Assert.Equal({"a.mkv", "c.MKV"}, Column(f, 0))
        f.nudSubtitle.Value = 1
        Assert.Equal({"a.mkv"}, Column(f, 0))
        f.Close()
    End Sub

    <Fact>
    Public Sub WithoutSubfoldersOnlyTheChosenFolderIsSearched()
        Dim f As frmMain = OpenMain(Stubs)
        f.cbSubFolders.Checked = False
        f.tbFolder.Text = Folder
        f.btSearch.PerformClick()
        Assert.Equal({"a.mkv"}, Column(f, 0))
        f.Close()
    End Sub

    <Fact>
    Public Sub MediaInfoTakesTrackIDsLeavesOutVideoAndDefaultsToEnglish()
        Dim strFile As String = MakeMkv(IO.Path.Combine(NewFolder(), "v.mkv"), "v.ivf --language 0:eng a.wav s.srt")
        Dim Media As New cMedia
        Media.MKV_Pfad = Stubs & "\"
        Dim mi As cMediaInfo = Media.GetMediaInfo(strFile)
        Assert.Equal(2.0, mi.Duration, 2)
        Assert.Equal(New IO.FileInfo(strFile).Length, mi.Filesize)
        Dim a As cAudio = Assert.Single(mi.Audio)
        Assert.Equal({1, "eng", "A_PCM/INT/LIT"}, {a.Track_ID, a.Language, a.Codec_ID})
        Dim s As cSubtitles = Assert.Single(mi.Subtitles)
        Assert.Equal({2, "und", "S_TEXT/UTF8"}, {s.Track_ID, s.Language, s.Codec_ID})
    End Sub

    <Fact>
    Public Sub ListMenuChecksAllInvertsAndChecksNone()
        Dim f As frmMain = Search(Folder)
        Dim Checks = Function() (From item As ListViewItem In f.lvMKV.Items Select item.Checked).ToArray
        f.AllesMarkierenToolStripMenuItem.PerformClick()
        Assert.Equal({True, True}, Checks())
        f.lvMKV.Items(0).Checked = False
        f.AuswahlUmkehrenToolStripMenuItem.PerformClick()
        Assert.Equal({True, False}, Checks())
        f.NichtsAuswählenToolStripMenuItem.PerformClick()
        Assert.Equal({False, False}, Checks())
        f.Close()
    End Sub

    <Fact>
    Public Sub DroppingAFolderOnTheFolderBoxSearchesIt()
        Dim f As frmMain = OpenMain(Stubs)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {Folder})
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.tbFolder, {New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.All)})
        Assert.Equal(Folder, f.tbFolder.Text)
        Assert.Equal({"a.mkv", "c.MKV"}, Column(f, 0))
        f.Close()
    End Sub
End Class
