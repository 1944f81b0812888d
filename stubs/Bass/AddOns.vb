' Stand-in for add-ons of the BASS audio library's .NET wrapper Un4seen.Bass: BassWma (Windows Media streams),
' TAG_INFO (tags) and EncoderLAME (recording), with only the members RPlayer uses. There is no Windows Media and no
' LAME here: the stations send MP3, so the recorder writes the channel's MP3 bytes as played, after an ID3v2 tag.

Imports System.Text

Namespace Un4seen.Bass.AddOn.Wma
    Public NotInheritable Class BassWma
        ''' <summary>No Windows Media streams here: always 0 (a failure of BASS_StreamCreateURL keeps its error).</summary>
        Public Shared Function BASS_WMA_StreamCreateURL(ByVal strUrl As String, ByVal lngOffset As Long, ByVal lngLength As Long,
                                                        ByVal eFlags As BASSFlag) As Integer
            If Bass.BASS_ErrorGetCode() = BASSError.BASS_OK Then Bass.SetError(BASSError.BASS_ERROR_FILEFORM)
            Return 0
        End Function
    End Class
End Namespace

Namespace Un4seen.Bass.AddOn.Tags
    Public Class TAG_INFO
        Public artist As String = ""
        Public album As String = ""
        Public title As String = ""
        Public year As String = ""
        Public genre As String = ""
        Public copyright As String = ""
        Public comment As String = ""
        Public encodedby As String = ""
        Public rating As String = ""
        Friend m_strFile As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal strUrl As String)
            m_strFile = strUrl
        End Sub
    End Class
End Namespace

Namespace Un4seen.Bass.Misc
    Public Class EncoderLAME

#Region "Variables"
        Public InputFile As String = Nothing
        Public OutputFile As String = Nothing
        Public TAGs As AddOn.Tags.TAG_INFO = Nothing
        Public LAME_Bitrate As Integer = 128
        Public LAME_Mode As Integer = 0
        Public LAME_TargetSampleRate As Integer = 0
        Public LAME_Quality As Integer = 0
        Private ReadOnly m_intChannel As Integer
        Private m_objStream As BassStream = Nothing
        Private m_objFile As IO.FileStream = Nothing
#End Region

        Public Sub New(ByVal intChannel As Integer)
            m_intChannel = intChannel
        End Sub

        ''' <summary>True while the file is open: until Stop, or until the channel is stopped.</summary>
        Public ReadOnly Property IsActive As Boolean
            Get
                Return m_objFile IsNot Nothing AndAlso m_objFile.CanWrite
            End Get
        End Property

        ''' <summary>Opens OutputFile, writes the ID3v2 tag from TAGs and from now on the channel's audio.</summary>
        Public Function Start(ByVal objProc As Object, ByVal pUser As IntPtr, ByVal bPaused As Boolean) As Boolean
            If m_objFile IsNot Nothing OrElse String.IsNullOrEmpty(OutputFile) Then Return False
            m_objStream = Bass.FindStream(m_intChannel)
            If m_objStream Is Nothing Then Return False
            Try
                m_objFile = New IO.FileStream(OutputFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Read)
                If TAGs IsNot Nothing Then WriteId3(m_objFile, TAGs)
            Catch ex As Exception
                Bass.SetError(BASSError.BASS_ERROR_CREATE)
                m_objFile = Nothing
                Return False
            End Try
            If m_objStream.AddRecorder(m_objFile) Then Return True
            m_objFile.Close()
            Return False
        End Function

        Public Function [Stop]() As Boolean
            If m_objFile Is Nothing Then Return False
            m_objStream.RemoveRecorder(m_objFile)
            m_objFile.Close()
            Return True
        End Function

        ''' <summary>An ID3v2.3 tag with UTF-16 text frames.</summary>
        Private Shared Sub WriteId3(ByVal objFile As IO.Stream, ByVal objTag As AddOn.Tags.TAG_INFO)
            Dim arrFrames As String(,) = {{"TPE1", objTag.artist}, {"TALB", objTag.album}, {"TIT2", objTag.title},
                {"TYER", objTag.year}, {"TCON", objTag.genre}, {"TCOP", objTag.copyright}, {"COMM", objTag.comment},
                {"TENC", objTag.encodedby}}
            Dim lstTag As New List(Of Byte)
            For i As Integer = 0 To arrFrames.GetUpperBound(0)
                If String.IsNullOrEmpty(arrFrames(i, 1)) Then Continue For
                Dim lstBody As New List(Of Byte) From {1}   ' encoding: UTF-16 with BOM
                ' A comment has a language and an empty description before its text.
                If arrFrames(i, 0) = "COMM" Then lstBody.AddRange(New Byte() {AscW("r"), AscW("u"), AscW("s"), &HFF, &HFE, 0, 0})
                lstBody.AddRange(New Byte() {&HFF, &HFE})
                lstBody.AddRange(Encoding.Unicode.GetBytes(arrFrames(i, 1)))
                lstTag.AddRange(Encoding.ASCII.GetBytes(arrFrames(i, 0)))
                For intShift As Integer = 24 To 0 Step -8
                    lstTag.Add(CByte((lstBody.Count >> intShift) And &HFF))
                Next
                lstTag.AddRange(New Byte() {0, 0})
                lstTag.AddRange(lstBody)
            Next
            Dim lstHeader As New List(Of Byte) From {AscW("I"), AscW("D"), AscW("3"), 3, 0, 0}
            For intShift As Integer = 21 To 0 Step -7   ' the tag size in 7-bit bytes
                lstHeader.Add(CByte((lstTag.Count >> intShift) And &H7F))
            Next
            lstHeader.AddRange(lstTag)
            objFile.Write(lstHeader.ToArray(), 0, lstHeader.Count)
        End Sub

    End Class
End Namespace
