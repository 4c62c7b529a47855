Public Class cMediaInfo
    Public Folder As String
    Public Filename As String
    Public Filesize As Long
    ' seconds
    Public Duration As Double
    Public Audio As New List(Of cAudio)
    Public Subtitles As New List(Of cSubtitles)
End Class

Public Class cAudio
    Public Track_ID As Integer
    Public Language As String
    Public Codec_ID As String
End Class

Public Class cSubtitles
    Public Track_ID As Integer
    Public Language As String
    Public Codec_ID As String
End Class
