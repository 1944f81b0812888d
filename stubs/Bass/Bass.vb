' Stand-in for the BASS audio library and its .NET wrapper Un4seen.Bass (Bass, BassNet, Utils, their enums and
' delegates), with only the members RPlayer uses. There is no sound device here: a URL stream is downloaded over
' HTTP, its ICY metadata blocks are taken out, the audio is buffered and "played" by taking it from the buffer at
' the stream's bitrate (the played audio is dropped, or written to the recorders attached to the channel).

Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace Un4seen.Bass

#Region "Enums and delegates"
    ''' <summary>Error codes, with the numbers BASS gives them.</summary>
    Public Enum BASSError
        BASS_OK = 0
        BASS_ERROR_MEM = 1
        BASS_ERROR_FILEOPEN = 2
        BASS_ERROR_DRIVER = 3
        BASS_ERROR_BUFLOST = 4
        BASS_ERROR_HANDLE = 5
        BASS_ERROR_FORMAT = 6
        BASS_ERROR_POSITION = 7
        BASS_ERROR_INIT = 8
        BASS_ERROR_START = 9
        BASS_ERROR_ALREADY = 14
        BASS_ERROR_NOTAUDIO = 17
        BASS_ERROR_NOCHAN = 18
        BASS_ERROR_ILLTYPE = 19
        BASS_ERROR_ILLPARAM = 20
        BASS_ERROR_NO3D = 21
        BASS_ERROR_NOEAX = 22
        BASS_ERROR_DEVICE = 23
        BASS_ERROR_NOPLAY = 24
        BASS_ERROR_FREQ = 25
        BASS_ERROR_NOTFILE = 27
        BASS_ERROR_NOHW = 29
        BASS_ERROR_EMPTY = 31
        BASS_ERROR_NONET = 32
        BASS_ERROR_CREATE = 33
        BASS_ERROR_NOFX = 34
        BASS_ERROR_NOTAVAIL = 37
        BASS_ERROR_DECODE = 38
        BASS_ERROR_DX = 39
        BASS_ERROR_TIMEOUT = 40
        BASS_ERROR_FILEFORM = 41
        BASS_ERROR_SPEAKER = 42
        BASS_ERROR_VERSION = 43
        BASS_ERROR_CODEC = 44
        BASS_ERROR_UNKNOWN = -1
    End Enum

    Public Enum BASSConfig
        BASS_CONFIG_GVOL_STREAM = 5
        BASS_CONFIG_NET_TIMEOUT = 11
        BASS_CONFIG_NET_BUFFER = 12
        BASS_CONFIG_NET_PREBUF = 15
        BASS_CONFIG_NET_AGENT = 16
        BASS_CONFIG_NET_PROXY = 17
        BASS_CONFIG_NET_PASSIVE = 18
        BASS_CONFIG_NET_PLAYLIST = 21
        BASS_CONFIG_WMA_PREBUF = &H10101
    End Enum

    Public Enum BASSInit
        BASS_DEVICE_DEFAULT = 0
    End Enum

    <Flags()>
    Public Enum BASSFlag
        BASS_STREAM_AUTOFREE = &H40000
        BASS_STREAM_BLOCK = &H100000
        BASS_STREAM_STATUS = &H800000
    End Enum

    Public Enum BASSSync
        BASS_SYNC_END = 2
        BASS_SYNC_META = 4
        BASS_SYNC_OGG_CHANGE = 12
        BASS_SYNC_WMA_CHANGE = &H10100
        BASS_SYNC_WMA_META = &H10101
    End Enum

    Public Enum BASSStreamFilePosition
        BASS_FILEPOS_CURRENT = 0
        BASS_FILEPOS_DOWNLOAD = 1
        BASS_FILEPOS_END = 2
        BASS_FILEPOS_WMA_BUFFER = 1000
    End Enum

    Public Delegate Sub SYNCPROC(ByVal handle As Integer, ByVal channel As Integer, ByVal data As Integer, ByVal user As IntPtr)
    Public Delegate Sub DOWNLOADPROC(ByVal buffer As IntPtr, ByVal length As Integer, ByVal user As IntPtr)
#End Region

#Region "BassNet, Utils"
    ''' <summary>
    ''' Registration does nothing here. In BASS.NET, registering with an email and key stops the
    ''' splash screen that is otherwise shown to unregistered users.
    ''' </summary>
    Public NotInheritable Class BassNet
        ''' <summary>Nothing to register here.</summary>
        Public Shared Sub Registration(ByVal strEmail As String, ByVal strKey As String)
        End Sub
    End Class

    Public NotInheritable Class Utils
        Public Shared Function HighWord(ByVal intValue As Integer) As Integer
            Return (intValue >> 16) And &HFFFF
        End Function
    End Class
#End Region

    Public NotInheritable Class Bass

#Region "Variables"
        Private Const m_cintVersion As Integer = &H2040000   ' 2.4.0.0
        Private Shared ReadOnly m_objLock As New Object
        Private Shared m_eLastError As BASSError = BASSError.BASS_OK
        Private Shared m_intNextHandle As Integer = &H10000
        Private Shared m_bInit As Boolean = False
        Private Shared ReadOnly m_dicConfig As New Dictionary(Of BASSConfig, Integer) From {
            {BASSConfig.BASS_CONFIG_GVOL_STREAM, 10000}, {BASSConfig.BASS_CONFIG_NET_TIMEOUT, 5000},
            {BASSConfig.BASS_CONFIG_NET_BUFFER, 5000}, {BASSConfig.BASS_CONFIG_NET_PREBUF, 75}}
        Private Shared ReadOnly m_dicConfigPtr As New Dictionary(Of BASSConfig, IntPtr)
        Private Shared ReadOnly m_dicStreams As New Dictionary(Of Integer, BassStream)
#End Region

#Region "Helpers"
        Friend Shared Function SetError(ByVal eError As BASSError) As Boolean
            m_eLastError = eError
            Return eError = BASSError.BASS_OK
        End Function

        Friend Shared Function NewHandle() As Integer
            Return Interlocked.Increment(m_intNextHandle)
        End Function

        ''' <summary>The open stream with this handle, or Nothing (and BASS_ERROR_HANDLE).</summary>
        Friend Shared Function FindStream(ByVal intHandle As Integer, Optional ByVal bRemove As Boolean = False) As BassStream
            Dim objStream As BassStream = Nothing
            SyncLock m_objLock
                If m_dicStreams.TryGetValue(intHandle, objStream) AndAlso bRemove Then m_dicStreams.Remove(intHandle)
            End SyncLock
            SetError(If(objStream Is Nothing, BASSError.BASS_ERROR_HANDLE, BASSError.BASS_OK))
            Return objStream
        End Function

        ''' <summary>Frees a stream without touching the last error (an auto-free stream that ended).</summary>
        Friend Shared Sub FreeStream(ByVal intHandle As Integer)
            Dim objStream As BassStream = Nothing
            SyncLock m_objLock
                If m_dicStreams.TryGetValue(intHandle, objStream) Then m_dicStreams.Remove(intHandle)
            End SyncLock
            If objStream IsNot Nothing Then objStream.Close()
        End Sub

        Friend Shared Function ConfigString(ByVal eOption As BASSConfig) As String
            Dim pValue As IntPtr = IntPtr.Zero
            SyncLock m_objLock
                m_dicConfigPtr.TryGetValue(eOption, pValue)
            End SyncLock
            Return If(pValue = IntPtr.Zero, Nothing, Marshal.PtrToStringAnsi(pValue))
        End Function
#End Region

#Region "Library"
        Public Shared Function BASS_GetVersion() As Integer
            Return m_cintVersion
        End Function

        Public Shared Function BASS_ErrorGetCode() As BASSError
            ' Here one error code is shared by all threads, so a call on one thread can replace
            ' the code that another thread is about to read. BASS keeps the last error separately
            ' for each thread.
            Return m_eLastError
        End Function

        ''' <summary>There is no sound device: any device "opens", and the output goes nowhere.</summary>
        Public Shared Function BASS_Init(ByVal intDevice As Integer, ByVal intFreq As Integer, ByVal eFlags As BASSInit,
                                         ByVal hWnd As IntPtr, ByVal objClsid As Object) As Boolean
            ' The device, frequency, flags and window are ignored here, and a second call also
            ' succeeds. BASS fails with BASS_ERROR_ALREADY when the device is already initialized.
            m_bInit = True
            Return SetError(BASSError.BASS_OK)
        End Function

        Public Shared Function BASS_Stop() As Boolean
            ' Does nothing here, so streams keep being taken from their buffers. BASS stops the
            ' output, which pauses every channel playing on it.
            Return SetError(BASSError.BASS_OK)
        End Function

        ''' <summary>Closes every stream.</summary>
        Public Shared Function BASS_Free() As Boolean
            ' Succeeds here even when BASS_Init was never called. BASS fails with BASS_ERROR_INIT
            ' in that case.
            Dim arrStreams As BassStream()
            SyncLock m_objLock
                arrStreams = m_dicStreams.Values.ToArray()
                m_dicStreams.Clear()
                m_bInit = False
            End SyncLock
            For Each objStream As BassStream In arrStreams
                objStream.Close()
            Next
            Return SetError(BASSError.BASS_OK)
        End Function

        ''' <summary>Only the WMA add-on is here (its streams are never opened: see BassWma).</summary>
        Public Shared Function BASS_PluginLoad(ByVal strFile As String) As Integer
            ' Nothing is loaded here. Only the file name is compared with basswma.dll, ignoring
            ' case, and the result is a fresh handle number. BASS loads whatever plugin DLL is
            ' named and fails when the file cannot be loaded.
            If String.Compare(IO.Path.GetFileName(strFile), "basswma.dll", True) <> 0 Then
                SetError(BASSError.BASS_ERROR_FILEOPEN)
                Return 0
            End If
            SetError(BASSError.BASS_OK)
            Return NewHandle()
        End Function

        Public Shared Function BASS_PluginFree(ByVal intHandle As Integer) As Boolean
            ' The handle is not checked here. BASS returns false with BASS_ERROR_HANDLE for a
            ' handle that is not a loaded plugin.
            Return SetError(BASSError.BASS_OK)
        End Function
#End Region

#Region "Config"
        Public Shared Function BASS_SetConfig(ByVal eOption As BASSConfig, ByVal intValue As Integer) As Boolean
            If eOption = BASSConfig.BASS_CONFIG_GVOL_STREAM Then intValue = Math.Max(0, Math.Min(10000, intValue))
            SyncLock m_objLock
                ' Any option is stored here, including one the library does not know. BASS rejects
                ' an unknown option with BASS_ERROR_ILLTYPE.
                m_dicConfig(eOption) = intValue
            End SyncLock
            Return SetError(BASSError.BASS_OK)
        End Function

        Public Shared Function BASS_SetConfig(ByVal eOption As BASSConfig, ByVal bValue As Boolean) As Boolean
            Return BASS_SetConfig(eOption, If(bValue, 1, 0))
        End Function

        Public Shared Function BASS_GetConfig(ByVal eOption As BASSConfig) As Integer
            Dim intValue As Integer = 0
            SyncLock m_objLock
                ' An option that is not in the dictionary gives 0 here, and the last error is left
                ' unchanged. BASS returns the option's default, or -1 with BASS_ERROR_ILLTYPE for
                ' an unknown option.
                m_dicConfig.TryGetValue(eOption, intValue)
            End SyncLock
            Return intValue
        End Function

        ''' <summary>Keeps the pointer; the string behind it is read when a stream is opened.</summary>
        Public Shared Function BASS_SetConfigPtr(ByVal eOption As BASSConfig, ByVal pValue As IntPtr) As Boolean
            SyncLock m_objLock
                m_dicConfigPtr(eOption) = pValue
            End SyncLock
            Return SetError(BASSError.BASS_OK)
        End Function
#End Region

#Region "Streams and channels"
        ''' <summary>Opens the link; a handle only when the station answers 200, else 0 and the error.</summary>
        Public Shared Function BASS_StreamCreateURL(ByVal strUrl As String, ByVal intOffset As Integer, ByVal eFlags As BASSFlag,
                                                    ByVal procDownload As DOWNLOADPROC, ByVal pUser As IntPtr) As Integer
            If Not m_bInit Then
                SetError(BASSError.BASS_ERROR_INIT)
                Return 0
            End If
            ' The download callback is not called: the caller's does nothing with the data.
            Dim objStream As New BassStream(NewHandle(), eFlags)
            ' The offset is ignored and the response is never checked for audio, so any 200 answer
            ' becomes a stream here. BASS requests the data from the offset and fails with
            ' BASS_ERROR_FILEFORM when it cannot recognise the format.
            Dim eError As BASSError = objStream.Open(strUrl)
            If eError <> BASSError.BASS_OK Then
                SetError(eError)
                Return 0
            End If
            SyncLock m_objLock
                m_dicStreams(objStream.Handle) = objStream
            End SyncLock
            objStream.StartDownload()
            SetError(BASSError.BASS_OK)
            Return objStream.Handle
        End Function

        Public Shared Function BASS_StreamGetFilePosition(ByVal intHandle As Integer, ByVal ePos As BASSStreamFilePosition) As Long
            Dim objStream As BassStream = FindStream(intHandle)
            If objStream Is Nothing Then Return -1
            Dim lngResult As Long = objStream.GetPosition(ePos)
            If lngResult = -1 Then SetError(BASSError.BASS_ERROR_NOTAVAIL)
            Return lngResult
        End Function

        Public Shared Function BASS_ChannelPlay(ByVal intHandle As Integer, ByVal bRestart As Boolean) As Boolean
            Dim objStream As BassStream = FindStream(intHandle)
            Return objStream IsNot Nothing AndAlso objStream.Play()
        End Function

        ''' <summary>Stops the channel and frees it (closes the connection, stops its thread, closes its recorders).</summary>
        Public Shared Function BASS_ChannelStop(ByVal intHandle As Integer) As Boolean
            ' Stopping also frees the stream here, so its handle is invalid afterwards. In BASS a
            ' stopped stream stays valid and can be played again, unless it was created with
            ' BASS_STREAM_AUTOFREE.
            Dim objStream As BassStream = FindStream(intHandle, True)
            If objStream Is Nothing Then Return False
            objStream.Close()
            Return True
        End Function

        Public Shared Function BASS_ChannelSetSync(ByVal intHandle As Integer, ByVal eType As BASSSync, ByVal lngParam As Long,
                                                   ByVal procSync As SYNCPROC, ByVal pUser As IntPtr) As Integer
            Dim objStream As BassStream = FindStream(intHandle)
            If objStream Is Nothing Then Return 0
            Return objStream.AddSync(eType, procSync, pUser)
        End Function

        Public Shared Function BASS_ChannelGetTagsICY(ByVal intHandle As Integer) As String()
            Dim objStream As BassStream = FindStream(intHandle)
            Return If(objStream Is Nothing, Nothing, objStream.GetTags(True))
        End Function

        Public Shared Function BASS_ChannelGetTagsHTTP(ByVal intHandle As Integer) As String()
            Dim objStream As BassStream = FindStream(intHandle)
            Return If(objStream Is Nothing, Nothing, objStream.GetTags(False))
        End Function

        Public Shared Function BASS_ChannelGetTagsMETA(ByVal intHandle As Integer) As String()
            Dim objStream As BassStream = FindStream(intHandle)
            Return If(objStream Is Nothing, Nothing, objStream.GetMeta())
        End Function

        ''' <summary>No WMA streams here.</summary>
        Public Shared Function BASS_ChannelGetTagsWMA(ByVal intHandle As Integer) As String()
            ' The handle is not looked up here, so an unknown handle gives BASS_ERROR_NOTAVAIL.
            ' BASS gives BASS_ERROR_HANDLE for an unknown handle.
            SetError(BASSError.BASS_ERROR_NOTAVAIL)
            Return Nothing
        End Function

        ''' <summary>No OGG streams here.</summary>
        Public Shared Function BASS_ChannelGetTagsOGG(ByVal intHandle As Integer) As String()
            ' As with the WMA tags, an unknown handle gives BASS_ERROR_NOTAVAIL here rather than
            ' BASS_ERROR_HANDLE.
            SetError(BASSError.BASS_ERROR_NOTAVAIL)
            Return Nothing
        End Function
#End Region

    End Class

    ''' <summary>
    ''' One URL stream: its connection, download thread, audio buffer, play position, tags, syncs and recorders.
    ''' All state is guarded by SyncLock Me; sync procs are called outside the lock.
    ''' </summary>
    Friend Class BassStream

#Region "Variables"
        Friend ReadOnly Handle As Integer
        Private ReadOnly m_eFlags As BASSFlag
        Private m_objRequest As HttpWebRequest
        Private m_objResponse As HttpWebResponse
        Private m_arrHeaders As String()
        Private m_bIcy As Boolean = False
        Private m_intMetaInt As Integer = 0                  ' audio bytes between metadata blocks (icy-metaint)
        Private m_intBitrate As Integer = 128                ' kbps (icy-br)
        Private m_lngEnd As Long                             ' buffer size in bytes
        Private m_lngDownload As Long = 0                    ' audio bytes received
        Private m_lngCurrent As Long = 0                     ' audio bytes played
        Private m_dblCredit As Double = 0                    ' bytes due to be played
        Private m_dtLast As DateTime = DateTime.UtcNow
        Private m_bPlaying As Boolean = False
        Private m_bClosed As Boolean = False
        Private m_strMeta As String = Nothing                ' latest metadata block
        Private ReadOnly m_queAudio As New Queue(Of Byte())
        Private m_intHeadOffset As Integer = 0
        Private ReadOnly m_lstSyncs As New List(Of Tuple(Of Integer, BASSSync, SYNCPROC, IntPtr))
        Private ReadOnly m_lstRecorders As New List(Of IO.Stream)
#End Region

        Friend Sub New(ByVal intHandle As Integer, ByVal eFlags As BASSFlag)
            Handle = intHandle
            m_eFlags = eFlags
        End Sub

#Region "Connect"
        Friend Function Open(ByVal strUrl As String) As BASSError
            Try
                m_objRequest = CType(WebRequest.Create(strUrl), HttpWebRequest)
                Dim intTimeout As Integer = Bass.BASS_GetConfig(BASSConfig.BASS_CONFIG_NET_TIMEOUT)
                If intTimeout > 0 Then
                    m_objRequest.Timeout = intTimeout
                    m_objRequest.ReadWriteTimeout = intTimeout
                End If
                Dim strAgent As String = Bass.ConfigString(BASSConfig.BASS_CONFIG_NET_AGENT)
                If Not String.IsNullOrEmpty(strAgent) Then m_objRequest.UserAgent = strAgent
                ' Without an own proxy the request goes through the default one (http_proxy under Mono).
                Dim strProxy As String = Bass.ConfigString(BASSConfig.BASS_CONFIG_NET_PROXY)
                If Bass.BASS_GetConfig(BASSConfig.BASS_CONFIG_NET_PROXY) <> 0 AndAlso Not String.IsNullOrEmpty(strProxy) Then
                    If Not strProxy.Contains("://") Then strProxy = "http://" & strProxy
                    m_objRequest.Proxy = New WebProxy(strProxy)
                End If
                m_objRequest.Headers.Add("Icy-MetaData", "1")
                m_objRequest.KeepAlive = False
                m_objResponse = CType(m_objRequest.GetResponse(), HttpWebResponse)
                If m_objResponse.StatusCode <> HttpStatusCode.OK Then
                    m_objResponse.Close()
                    Return BASSError.BASS_ERROR_FILEOPEN
                End If
            Catch ex As WebException
                If ex.Response IsNot Nothing Then ex.Response.Close()
                Select Case ex.Status
                    Case WebExceptionStatus.Timeout
                        Return BASSError.BASS_ERROR_TIMEOUT
                    Case WebExceptionStatus.ProtocolError
                        Return BASSError.BASS_ERROR_FILEOPEN
                    Case Else
                        Return BASSError.BASS_ERROR_NONET
                End Select
            Catch ex As Exception
                ' A malformed link or one that is not http.
                Return BASSError.BASS_ERROR_FILEOPEN
            End Try
            Dim lstHeaders As New List(Of String)
            For Each strKey As String In m_objResponse.Headers.AllKeys
                lstHeaders.Add(strKey & ":" & m_objResponse.Headers(strKey))
                If strKey.StartsWith("icy-", StringComparison.OrdinalIgnoreCase) Then m_bIcy = True
            Next
            m_arrHeaders = lstHeaders.ToArray()
            Integer.TryParse(m_objResponse.Headers("icy-metaint"), m_intMetaInt)
            Dim intBitrate As Integer
            If Integer.TryParse(m_objResponse.Headers("icy-br"), intBitrate) AndAlso intBitrate > 0 Then m_intBitrate = intBitrate
            ' The buffer holds NET_BUFFER milliseconds at the stream's bitrate: ms * kbit/s / 8 = bytes.
            m_lngEnd = Math.Max(1024L, CLng(Bass.BASS_GetConfig(BASSConfig.BASS_CONFIG_NET_BUFFER)) * m_intBitrate \ 8)
            Return BASSError.BASS_OK
        End Function

        Friend Sub StartDownload()
            Dim objThread As New Thread(AddressOf DownloadLoop)
            objThread.IsBackground = True
            objThread.Start()
        End Sub
#End Region

#Region "Download thread"
        Private Sub DownloadLoop()
            Dim arrBuf(16383) As Byte
            Dim intUntilMeta As Integer = m_intMetaInt       ' audio bytes before the next metadata block
            Dim intMetaLeft As Integer = 0                   ' bytes of the current metadata block still to come
            Dim objMeta As New IO.MemoryStream
            Try
                Dim objIn As IO.Stream = m_objResponse.GetResponseStream()
                Do
                    Dim intRead As Integer = objIn.Read(arrBuf, 0, arrBuf.Length)
                    If intRead <= 0 Then Exit Do
                    Dim intPos As Integer = 0
                    While intPos < intRead
                        If intMetaLeft > 0 Then
                            Dim intLen As Integer = Math.Min(intMetaLeft, intRead - intPos)
                            objMeta.Write(arrBuf, intPos, intLen)
                            intPos += intLen
                            intMetaLeft -= intLen
                            If intMetaLeft = 0 Then
                                intUntilMeta = m_intMetaInt
                                NewMeta(objMeta.ToArray())
                            End If
                        ElseIf m_intMetaInt > 0 AndAlso intUntilMeta = 0 Then
                            ' The length byte: the block is that many times 16 bytes.
                            intMetaLeft = arrBuf(intPos) * 16
                            intPos += 1
                            objMeta.SetLength(0)
                            If intMetaLeft = 0 Then intUntilMeta = m_intMetaInt
                        Else
                            Dim intLen As Integer = intRead - intPos
                            If m_intMetaInt > 0 Then intLen = Math.Min(intLen, intUntilMeta)
                            AddAudio(arrBuf, intPos, intLen)
                            intPos += intLen
                            intUntilMeta -= intLen
                        End If
                    End While
                    ' A full buffer waits until playing makes room (or the stream is closed).
                    SyncLock Me
                        Advance()
                        While Not m_bClosed AndAlso m_lngDownload - m_lngCurrent >= m_lngEnd
                            Monitor.Wait(Me, 100)
                            Advance()
                        End While
                        If m_bClosed Then Exit Do
                    End SyncLock
                Loop
            Catch ex As Exception
                ' The connection broke or was closed.
            End Try
            SyncLock Me
                If m_bClosed Then Exit Sub
            End SyncLock
            ' The station closed the connection: the stream has ended.
            CallSyncs(BASSSync.BASS_SYNC_END)
            If (m_eFlags And BASSFlag.BASS_STREAM_AUTOFREE) <> 0 Then Bass.FreeStream(Handle) Else Close()
        End Sub

        Private Sub AddAudio(ByVal arrBuf As Byte(), ByVal intOffset As Integer, ByVal intLen As Integer)
            Dim arrChunk(intLen - 1) As Byte
            Array.Copy(arrBuf, intOffset, arrChunk, 0, intLen)
            SyncLock Me
                Advance()
                m_queAudio.Enqueue(arrChunk)
                m_lngDownload += intLen
            End SyncLock
        End Sub

        Private Sub NewMeta(ByVal arrMeta As Byte())
            Dim strMeta As String = Text.Encoding.UTF8.GetString(arrMeta).TrimEnd(ChrW(0))
            If strMeta.Length = 0 Then Exit Sub
            SyncLock Me
                If strMeta = m_strMeta Then Exit Sub
                m_strMeta = strMeta
            End SyncLock
            CallSyncs(BASSSync.BASS_SYNC_META)
        End Sub

        Private Sub CallSyncs(ByVal eType As BASSSync)
            Dim lstCall As List(Of Tuple(Of Integer, BASSSync, SYNCPROC, IntPtr))
            SyncLock Me
                lstCall = m_lstSyncs.FindAll(Function(t) t.Item2 = eType)
            End SyncLock
            For Each objSync As Tuple(Of Integer, BASSSync, SYNCPROC, IntPtr) In lstCall
                objSync.Item3.Invoke(objSync.Item1, Handle, 0, objSync.Item4)
            Next
        End Sub

        ''' <summary>Plays (takes from the buffer) what is due since the last call, at the bitrate. Called under the lock.</summary>
        Private Sub Advance()
            Dim dtNow As DateTime = DateTime.UtcNow
            If m_bPlaying Then
                ' Playing is only bookkeeping here. Each second adds the bitrate in kbps times 125
                ' bytes (1000 bits divided by 8). For example, 0.25 s at 128 kbps adds 4000 bytes,
                ' which are taken whole from the buffer, and any fraction stays as credit. BASS
                ' decodes the audio and sends it to the device.
                m_dblCredit += (dtNow - m_dtLast).TotalSeconds * m_intBitrate * 125
                Dim lngTake As Long = Math.Min(CLng(Math.Floor(m_dblCredit)), m_lngDownload - m_lngCurrent)
                m_dblCredit -= lngTake
                m_lngCurrent += lngTake
                ' An empty buffer stalls the playing: nothing is caught up later.
                If m_lngDownload = m_lngCurrent Then m_dblCredit = 0
                While lngTake > 0
                    Dim arrHead As Byte() = m_queAudio.Peek()
                    Dim intLen As Integer = CInt(Math.Min(lngTake, arrHead.Length - m_intHeadOffset))
                    For Each objFile As IO.Stream In m_lstRecorders
                        objFile.Write(arrHead, m_intHeadOffset, intLen)
                        objFile.Flush()
                    Next
                    m_intHeadOffset += intLen
                    lngTake -= intLen
                    If m_intHeadOffset = arrHead.Length Then
                        m_queAudio.Dequeue()
                        m_intHeadOffset = 0
                    End If
                End While
            End If
            m_dtLast = dtNow
        End Sub
#End Region

#Region "Channel calls"
        Friend Function GetPosition(ByVal ePos As BASSStreamFilePosition) As Long
            SyncLock Me
                Advance()
                Select Case ePos
                    Case BASSStreamFilePosition.BASS_FILEPOS_CURRENT
                        Return m_lngCurrent
                    Case BASSStreamFilePosition.BASS_FILEPOS_DOWNLOAD
                        Return m_lngDownload
                    Case BASSStreamFilePosition.BASS_FILEPOS_END
                        Return m_lngEnd
                    Case Else
                        Return -1
                End Select
            End SyncLock
        End Function

        Friend Function Play() As Boolean
            SyncLock Me
                If m_bClosed Then Return Bass.SetError(BASSError.BASS_ERROR_HANDLE)
                If Not m_bPlaying Then
                    Advance()
                    m_bPlaying = True
                End If
            End SyncLock
            Return True
        End Function

        Friend Function AddSync(ByVal eType As BASSSync, ByVal procSync As SYNCPROC, ByVal pUser As IntPtr) As Integer
            Dim intSync As Integer = Bass.NewHandle()
            SyncLock Me
                m_lstSyncs.Add(Tuple.Create(intSync, eType, procSync, pUser))
            End SyncLock
            Return intSync
        End Function

        ''' <summary>The response headers as "name:value"; for ICY only when the station sent icy- headers.</summary>
        Friend Function GetTags(ByVal bIcy As Boolean) As String()
            If bIcy And Not m_bIcy Then Return Nothing
            Return m_arrHeaders
        End Function

        Friend Function GetMeta() As String()
            SyncLock Me
                Return If(m_strMeta Is Nothing, Nothing, New String() {m_strMeta})
            End SyncLock
        End Function

        ''' <summary>A recorder gets the audio played from now on. False when the stream is closed.</summary>
        Friend Function AddRecorder(ByVal objFile As IO.Stream) As Boolean
            SyncLock Me
                If m_bClosed Then Return False
                m_lstRecorders.Add(objFile)
            End SyncLock
            Return True
        End Function

        Friend Sub RemoveRecorder(ByVal objFile As IO.Stream)
            SyncLock Me
                m_lstRecorders.Remove(objFile)
            End SyncLock
        End Sub

        ''' <summary>Closes the connection (which ends the download thread) and the recorders.</summary>
        Friend Sub Close()
            SyncLock Me
                If m_bClosed Then Exit Sub
                m_bClosed = True
                m_bPlaying = False
                For Each objFile As IO.Stream In m_lstRecorders
                    objFile.Close()
                Next
                m_lstRecorders.Clear()
                Monitor.PulseAll(Me)
            End SyncLock
            Try
                m_objRequest.Abort()
                m_objResponse.Close()
            Catch ex As Exception
            End Try
        End Sub
#End Region

    End Class

End Namespace
