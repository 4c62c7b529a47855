Public Class StartTests
    <Fact>
    Public Sub StartShowsTheMKVToolNixFolderAndVersionAndSavesTheSettings()
        Dim f As frmMain = OpenMain(Stubs, Rename:=True)
        Assert.Equal(Stubs, f.tbMKVToolnix.Text)
        Assert.Equal("MKVToolNix: v74.0.0", f.lbMKVVer.Text)
        Assert.False(f.lbMKVVer.IsLink)
        Assert.EndsWith(", v" & f.GetVersion(), f.Text)
        Assert.Equal("1.0.0 (01.01.2000)", f.GetVersion())
        f.Close()

        Global.MKV_Optimizer.My.Settings.mkvtoolnix = ""
        Global.MKV_Optimizer.My.Settings.Rename = False
        Global.MKV_Optimizer.My.Settings.Reload()
        Assert.Equal(Stubs, Global.MKV_Optimizer.My.Settings.mkvtoolnix)
        Assert.True(Global.MKV_Optimizer.My.Settings.Rename)
    End Sub

    <Fact>
    Public Sub AFolderWithoutMkvinfoIsCleared()
        Dim strFolder As String = NewFolder()
        Dim f As frmMain = OpenMain(strFolder)
        Assert.NotEqual(strFolder, f.tbMKVToolnix.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ANewerReleaseMakesTheVersionALink()
        Environment.SetEnvironmentVariable("MKVTOOLNIX_AVAILABLE_VERSION", "v99.0.0")
        Environment.SetEnvironmentVariable("MKVTOOLNIX_DOWNLOAD_URL", "http://localhost/mkvtoolnix")
        Try
            Dim f As frmMain = OpenMain(Stubs)
            Assert.Equal("MKVToolNix Update: v74.0.0 -> v99.0.0", f.lbMKVVer.Text)
            Assert.True(f.lbMKVVer.IsLink)
            Assert.Equal("http://localhost/mkvtoolnix", f.lbMKVVer.Tag)
            f.Close()
        Finally
            Environment.SetEnvironmentVariable("MKVTOOLNIX_AVAILABLE_VERSION", Nothing)
            Environment.SetEnvironmentVariable("MKVTOOLNIX_DOWNLOAD_URL", Nothing)
        End Try
    End Sub
End Class
