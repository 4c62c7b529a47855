Module mSpeech
    ' The program's messages, read from the neutral resource mSpeech.resx.
    Public LocRM As New Resources.ResourceManager("MKV_Optimizer.mSpeech", GetType(mSpeech).Assembly)

    Public ReadOnly Property fbdDescSearch() As String
        Get
            Return LocRM.GetString("fbdDescSearch")
        End Get
    End Property

    Public ReadOnly Property fbdDescMKV() As String
        Get
            Return LocRM.GetString("fbdDescMKV")
        End Get
    End Property

    Public ReadOnly Property strNoMKV() As String
        Get
            Return LocRM.GetString("strNoMKV")
        End Get
    End Property

    Public ReadOnly Property strFolderDialog() As String
        Get
            Return LocRM.GetString("strFolderDialog")
        End Get
    End Property

    Public ReadOnly Property strRemoveAudiostream() As String
        Get
            Return LocRM.GetString("strRemoveAudiostream")
        End Get
    End Property

    Public ReadOnly Property strProgress() As String
        Get
            Return LocRM.GetString("strProgress")
        End Get
    End Property

    Public ReadOnly Property strFolderNotExist() As String
        Get
            Return LocRM.GetString("strFolderNotExist")
        End Get
    End Property

    Public ReadOnly Property strNoMKVToolnix() As String
        Get
            Return LocRM.GetString("strNoMKVToolnix")
        End Get
    End Property

    Public ReadOnly Property strReadingInfo() As String
        Get
            Return LocRM.GetString("strReadingInfo")
        End Get
    End Property

    Public ReadOnly Property strNoFiles() As String
        Get
            Return LocRM.GetString("strNoFiles")
        End Get
    End Property

    Public ReadOnly Property strWaiting() As String
        Get
            Return LocRM.GetString("strWaiting")
        End Get
    End Property

    Public ReadOnly Property strMKVmergeGUI() As String
        Get
            Return LocRM.GetString("strMKVmergeGUI")
        End Get
    End Property

    Public ReadOnly Property strFolderDragDrop() As String
        Get
            Return LocRM.GetString("strFolderDragDrop")
        End Get
    End Property
End Module
