Public Class RemuxTests
    Private Shared Function Tracks(ByVal strFile As String) As String()
        Dim Media As New cMedia
        Media.MKV_Pfad = Stubs
        Dim mi As cMediaInfo = Media.GetMediaInfo(strFile)
        Return (From a In mi.Audio Select "a" & a.Language).Concat(From s In mi.Subtitles Select "s" & s.Language).ToArray
    End Function

    Private Shared Function SearchAndCheck(ByVal strFile As String, Optional ByVal Rename As Boolean = True) As frmMain
        Dim f As frmMain = Search(IO.Path.GetDirectoryName(strFile), Rename)
        f.lvMKV.Items(0).Checked = True
        Return f
    End Function

    <Fact>
    Public Sub RenameKeepsTheGermanAudioAndNoSubtitles()
        Dim strFile As String = MakeMkv(IO.Path.Combine(NewFolder(), "a.mkv"), ThreeAudioTwoSubs)
        Dim Original() As Byte = IO.File.ReadAllBytes(strFile)
        IO.File.WriteAllText(strFile & ".bak", "backup of an earlier run")
        Dim f As frmMain = SearchAndCheck(strFile)
        f.tbAudio.Text = "ger"
        f.tbSubtiles.Text = ""
        f.btConvert.PerformClick()
        Assert.Equal({"ager"}, Tracks(strFile))
        Assert.Equal(Original, IO.File.ReadAllBytes(strFile & ".bak"))
        Assert.False(IO.File.Exists(strFile & ".remux"))
        Assert.Equal("OK", f.lvMKV.Items(0).ImageKey)
        Assert.Equal(0, f.pbComplete.Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub TrackIDsKeepJustThoseTracks()
        Dim strFile As String = MakeMkv(IO.Path.Combine(NewFolder(), "a.mkv"), ThreeAudioTwoSubs)
        Dim f As frmMain = SearchAndCheck(strFile, Rename:=False)
        f.cbAudioTyp.SelectedIndex = 1
        f.tbAudio.Text = "0; 2"
        f.cbSubtitleTyp.SelectedIndex = 1
        f.tbSubtiles.Text = "4"
        f.btConvert.PerformClick()
        Assert.Equal({"ager", "afre", "seng"}, Tracks(IO.Path.Combine(IO.Path.GetDirectoryName(strFile), "Remux", "a.mkv")))
        Assert.Equal(5, Tracks(strFile).Length)
        f.Close()
    End Sub

    <Fact>
    Public Sub NoMatchingAudioLanguageDropsAllAudio()
        Dim strFile As String = MakeMkv(IO.Path.Combine(NewFolder(), "a.mkv"), ThreeAudioTwoSubs)
        Dim f As frmMain = SearchAndCheck(strFile, Rename:=False)
        f.tbAudio.Text = "jpn"
        f.tbSubtiles.Text = "ger"
        f.btConvert.PerformClick()
        Assert.Equal({"sger"}, Tracks(IO.Path.Combine(IO.Path.GetDirectoryName(strFile), "Remux", "a.mkv")))
        f.Close()
    End Sub

    <Fact>
    Public Sub CancellingTheNewFolderDialogWritesNothing()
        Dim strName As String = Guid.NewGuid.ToString("N") & ".mkv"
        Dim strFile As String = MakeMkv(IO.Path.Combine(NewFolder(), strName), ThreeAudioTwoSubs)
        Dim f As frmMain = SearchAndCheck(strFile, Rename:=False)
        Check(f, "rbNewFolder")
        f.tbAudio.Text = "ger"
        Dim tmCancel As New Timer With {.Interval = 200}
        AddHandler tmCancel.Tick, Sub()
                                      tmCancel.Stop()
                                      For Each frmDialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot f).ToArray
                                          frmDialog.Close()
                                      Next
                                  End Sub
        tmCancel.Start()
        f.btConvert.PerformClick()
        Assert.False(IO.File.Exists(IO.Path.Combine(Application.StartupPath, strName)))
        f.Close()
    End Sub

    <Fact>
    Public Sub AFileMkvmergeDoesNotWriteGetsFailAndItsLog()
        Dim strFile As String = MakeMkv(IO.Path.Combine(NewFolder(), "gone.mkv"), ThreeAudioTwoSubs)
        Dim f As frmMain = SearchAndCheck(strFile)
        IO.File.Delete(strFile)
        Check(f, "chkDateTime")
        f.tbAudio.Text = "ger"
        f.btConvert.PerformClick()
        Assert.Equal("FAIL", f.lvMKV.Items(0).ImageKey)
        Dim strLog As String = IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Error.txt"))
        Assert.Contains("Process-Arguments: -o """ & strFile & ".remux"" ", strLog)
        f.Close()
    End Sub
End Class
