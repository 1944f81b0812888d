' Wraps the BASS audio library to play an internet radio stream, record it to MP3 through LAME,
' and report progress to a Windows Forms host through one status event. LoadPlayer must run first:
' it checks the BASS version, initializes output on the host form's window and loads the WMA
' add-on. UnloadPlayer tears all of that down. StartPlay stops any current stream and opens the
' URL on a worker thread that the UI thread joins. It then waits for the buffer to fill while
' pumping window messages, attaches syncs and starts playback. A 500 ms timer then polls the
' stream's tags for bitrate and song title and re-raises the current status on each tick. Status
' works as a small state machine shared by the timer, the buffering loop and StopPlay.
Imports System.Text
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn
Imports Un4seen.Bass.AddOn.Wma
Imports Un4seen.Bass.AddOn.Tags
Imports Un4seen.Bass.Misc
Imports Un4seen.Bass.AddOn.Enc

Namespace RCPlayer
Public Class RPlayer
#Region "Public Protected Memmbers"
    Protected Const m_strFileExt As String = "mp3"             'Default record file extension (MP3 only for now).
    Protected m_strRecordFileName As String                    'Current record file name.
    Protected m_strFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic) 'Directory for recorded files. 
    Private m_staticUserAgent As String = "Windows-Media-Player/11.0.6000.6324" 'Must be supplied, as some streaming servers block non-browsers.
    <Runtime.CompilerServices.FixedAddressValueType()>
    Private m_pUserAgent As IntPtr                             'And it must also be a pointer!
    <Runtime.CompilerServices.FixedAddressValueType()>
    Private m_pProxyAgent As IntPtr                            'Optional IP proxy server (now only vizbox style).
    Protected m_wmaPlugIn As Integer = 0                       'Bass WinMediaAudio plug in.
    Protected m_objMainForm As Control                         'Reference to main form.
    Protected m_tmrUpdateStatus As New System.Windows.Forms.Timer 'Create status timer.
    Protected m_stbStationInfo As New StringBuilder(1024)      'StationInfo buffer.
    Protected m_funMetaSync As SYNCPROC                        'Syncronization function.
    Protected m_funEndSync As SYNCPROC                         'Syncronization function.
    Protected m_streamTagInfo As TAG_INFO = Nothing            'TagInfo structure pointer.
    Protected m_objLame As EncoderLAME = Nothing               'Instance of LAME.
    ''' <summary>
    ''' Zero means no stream. IsPlaying is derived only from this value, and the worker thread in
    ''' ThreadStartPlay writes it.
    ''' </summary>
    Protected m_streamRadioChannel As Integer = 0              'Handles the stream. 
    ''' <summary>
    ''' Worker that creates the stream. WaitThreadStartPlay aborts it if it is still running and
    ''' then clears the reference.
    ''' </summary>
    Protected m_newThread As Threading.Thread = Nothing        'Thread for Playing....
    ''' <summary>
    ''' Song title seen on the previous timer tick. TimerProc compares it with SongName to detect a
    ''' title change.
    ''' </summary>
    Protected m_strSongInfoTmp As String = ""                  'SongInfo для считывания информации о текущей песне.
    Protected m_strTemp As String                              'Temp string.
    Protected m_strRadioStation As String = ""                 'RadioStation.
    ''' <summary>
    ''' Held on BASS's 0 to 10000 global stream volume scale, which is 100 times the public Volume
    ''' value.
    ''' </summary>
    Protected m_intVolume As Integer = 0                       'Radio volume.
    Protected m_intSongBitrate As Integer = 0                  'SongBitRate.
    Protected m_strSongName As String = ""                     'Current song info.
    Protected m_bShowSongInfo As Boolean = False               'Show or not display info about song.
    Protected m_strRadioStationLink As String = ""             'Radio station stream link.
    Protected m_ePlayerStatus As EPlayerStatus = EPlayerStatus.PlayerIsNotReady 'Status.
    ''' <summary>
    ''' Cached status text. StatusMsg overwrites it only for statuses whose case assigns a message,
    ''' so other statuses keep the last text.
    ''' </summary>
    Protected m_strPalyerStatus As String = ""                 'Status for Bass or WMA.
    Protected m_strRadioStationRef As String = ""              'RadioStation reference.
    ''' <summary>
    ''' Fallback bitrate passed to StartPlay. GetRadioChannelInfo uses it when the stream's tags
    ''' give none.
    ''' </summary>
    Protected m_intSongBitrateRef As Integer = 0               'RadioStation SongBitrate  reference.
    Protected m_strErrorMessage As String = ""                 'Error message cade by special func.
    Protected m_funStreamCallbackURL As DOWNLOADPROC = Nothing 'Callback function.
    Protected m_strProxy As String = ""                        'Only Proxy.
    Protected m_tmrLaunch As New System.Windows.Forms.Timer    'Launch RPLayer class.

#End Region

#Region "Folder"
    ''' <summary>
    ''' An empty or null value keeps the current folder, but the trailing-separator check below
    ''' still runs. A non-empty value that does not exist yet is created before it is stored.
    ''' </summary>
    Public Property Folder As String
        Get
            Return m_strFolder
        End Get
        Set(value As String)
            If Not String.IsNullOrEmpty(value) Then
                If Not IO.Directory.Exists(value) Then IO.Directory.CreateDirectory(value)
                m_strFolder = value
            End If
            ' This makes sure the folder ends with a separator. Example: "C:\Music" becomes "C:\Music\".
            If m_strFolder.LastIndexOf(IO.Path.DirectorySeparatorChar) <> m_strFolder.Length - 1 Then m_strFolder &= IO.Path.DirectorySeparatorChar
        End Set
    End Property
#End Region

#Region "Lame Encoding"
    ''' <summary>
    ''' False whenever no encoder exists, because StopRecord and a failed StartRecord both set
    ''' m_objLame back to Nothing.
    ''' </summary>
    Public ReadOnly Property IsRecording As Boolean
        Get
            Dim bResult As Boolean = False
            If m_objLame IsNot Nothing Then bResult = m_objLame.IsActive
            Return bResult
        End Get
    End Property

    ''' <summary>
    ''' Empty string when no encoder exists. Otherwise it is the full path StartRecord built from
    ''' Folder and the generated file name.
    ''' </summary>
    Public ReadOnly Property LameOutputFile As String
        Get
            Dim strResult As String = ""
            If m_objLame IsNot Nothing Then strResult = m_objLame.OutputFile
            Return strResult
        End Get
    End Property

    ''' <summary>
    ''' Encodes the live channel to MP3 by handing the stream handle to a LAME encoder, and reports
    ''' the outcome as RecordStarted or RecordProblem.
    ''' </summary>
    Public Sub StartRecord(Optional bNonRussianLocale As Boolean = False, Optional eRecordBitrate As EBitrateRecord = EBitrateRecord.kbps_128)
        ' Recording needs a non-zero stream handle and no existing encoder. A call before playback
        ' starts does nothing, and so does a second call while already recording.
        If IsPlaying And (m_objLame Is Nothing) Then
            'Setting the ID3v2 Tags.
            Dim objTag As TAG_INFO = New TAG_INFO 'Tag structure.
            ' The artist tag takes the station name that StartPlay stored, so it is empty if
            ' StopPlay has already cleared it.
            objTag.artist = RadioStationRef
            objTag.album = "RadioClicker Record"
            objTag.title = "RadioClicker"
            objTag.year = DateTime.Now.Year.ToString()
            objTag.genre = "Other"
            objTag.copyright = "Правообладатель"
            objTag.comment = "Записано в " & My.Application.Info.Title & " версии " & My.Application.Info.Version.ToString() & " (для ознакомительных целей и личного пользования)."
            objTag.encodedby = My.Application.Info.Title & " " & My.Application.Info.Version.ToString()
            objTag.rating = "100"
            'Creating new instance of LAME, pass current radio channel handle to it.
            m_objLame = New EncoderLAME(m_streamRadioChannel)
            'Is important to reset intput file.
            m_objLame.InputFile = Nothing
            'Set Tags.
            m_objLame.TAGs = objTag
            'Get output file.
            If Not bNonRussianLocale Then
                ' The name is the station name, then a day.month.year hour-minute-second stamp in
                ' brackets, then " RadioClicker.mp3". Hyphens stand in the time because Windows
                ' file names cannot contain colons.
                m_strRecordFileName = String.Format("{0} [{1}] RadioClicker.{2}", RadioStationRef, DateTime.Now.ToString("dd.MM.yyyy HH-mm-ss"), m_strFileExt)
            Else
                ' The non-Russian branch swaps the station name for a fixed label, so a station
                ' name in another script does not end up in the file name.
                m_strRecordFileName = String.Format("{0} [{1}] RadioClicker.{2}", "Radio REC", DateTime.Now.ToString("dd.MM.yyyy HH-mm-ss"), m_strFileExt)
            End If
            'Set output file.
            m_objLame.OutputFile = IO.Path.Combine(Folder, m_strRecordFileName)
            'Define the encoding quality. All values are by default equal for contant bit rate.
            m_objLame.LAME_Bitrate = eRecordBitrate 'Constant bitrate.
            m_objLame.LAME_Mode = 0
            m_objLame.LAME_TargetSampleRate = 48000
            m_objLame.LAME_Quality = 12
            'Starting with parameters.
            If m_objLame.Start(Nothing, IntPtr.Zero, False) Then
                ' RecordStarted lasts one timer tick, because TimerProc sets Status back to
                ' StationPlaying on the next tick.
                RaisePlayerEvent(EPlayerStatus.RecordStarted)
            Else
                RaisePlayerEvent(EPlayerStatus.RecordProblem)
                'Kill encoder, so that the next request tries again.
                m_objLame = Nothing
            End If

        End If
    End Sub

    Public Sub StopRecord()
        If m_objLame IsNot Nothing Then
            ' A failed Stop is reported as RecordProblem. In both branches the encoder is dropped
            ' afterwards, so StartRecord can create a fresh one.
            If Not m_objLame.Stop() Then
                RaisePlayerEvent(EPlayerStatus.RecordProblem)
            Else
                RaisePlayerEvent(EPlayerStatus.RecordStop)
            End If
            'Kill encoder.
            m_objLame = Nothing
        End If
    End Sub
#End Region

#Region "Player Property's"
    ''' <summary>
    ''' True as soon as the worker stores a handle, which includes the buffering phase before
    ''' BASS_ChannelPlay is called.
    ''' </summary>
    Public ReadOnly Property IsPlaying As Boolean
        Get
            Dim bResult As Boolean = False
            If (m_streamRadioChannel <> 0) Then bResult = True
            Return bResult
        End Get
    End Property

    Public Property RadioStation As String
        Get
            Return m_strRadioStation
        End Get
        Protected Set(ByVal name As String)
            m_strRadioStation = name
        End Set
    End Property

    ''' <summary>
    ''' Example: setting 75 stores 7500 and sends it to BASS, and reading the property then returns
    ''' 7500 / 100 = 75.
    ''' </summary>
    Public Property Volume As Integer
        Get
            Return m_intVolume / 100
        End Get
        Set(value As Integer)
            ' Values are clamped before scaling. For example, 150 becomes 100 and is stored as
            ' 10000, and -5 becomes 0.
            If value > 100 Then value = 100
            If value < 0 Then value = 0
            m_intVolume = (value * 100)
            Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_GVOL_STREAM, m_intVolume)
        End Set
    End Property

    Public Property SongBitrate As Integer
        Get
            Return m_intSongBitrate
        End Get
        Protected Set(ByVal bitrate As Integer)
            m_intSongBitrate = bitrate
        End Set
    End Property

    ''' <summary>
    ''' The parsed title is always stored, but callers see it only when StartPlay was asked to show
    ''' song info.
    ''' </summary>
    Public Property SongName As String
        Get
            If ShowSongInfo Then
                Return m_strSongName
            Else
                Return String.Empty
            End If
        End Get
        Protected Set(ByVal SongNm As String)
            m_strSongName = SongNm
        End Set
    End Property

    Public Property ShowSongInfo As Boolean
        Get
            Return m_bShowSongInfo
        End Get
        Protected Set(ByVal Shw As Boolean)
            m_bShowSongInfo = Shw
        End Set
    End Property

    Protected Property RadioStationLink As String
        Get
            Return m_strRadioStationLink
        End Get
        Set(link As String)
            m_strRadioStationLink = link
        End Set
    End Property

    Public Property Status As EPlayerStatus
        Get
            Return m_ePlayerStatus
        End Get
        Protected Set(ByVal sts As EPlayerStatus)
            m_ePlayerStatus = sts
        End Set
    End Property

    ''' <summary>
    ''' The text is rebuilt from Status on every read. Text set through the setter survives only
    ''' until a read happens under a status whose case assigns a message.
    ''' </summary>
    Public Property StatusMsg As String
        Get
            Select Case Status
                Case EPlayerStatus.PlayerReady
                    m_strPalyerStatus = "Плеер готов к работе!"
                Case EPlayerStatus.PlayerStop
                    m_strPalyerStatus = "Проигрывание остановленно!"
                Case EPlayerStatus.PlayerStartToConnect
                    m_strPalyerStatus = "Подключение к станции..."
                Case EPlayerStatus.PlayerConnected
                    m_strPalyerStatus = "соединение со станцией установлено."
                Case EPlayerStatus.StationConnectError
                    m_strPalyerStatus = "Произошла ошибка во время подключения к радиостанции. Попробуйте ещё раз."
                Case EPlayerStatus.StationLoadingInProgress
                    m_strPalyerStatus = "Загрузка..."
                ' StationBuffering and ReadyToPlayStation have empty bodies. Visual Basic cases do
                ' not fall through, so the previous text is returned for these.
                Case EPlayerStatus.StationBuffering
                Case EPlayerStatus.ReadyToPlayStation
                Case EPlayerStatus.StationPlaying
                    m_strPalyerStatus = "Играет музыка..."
                Case EPlayerStatus.RecordStarted
                    m_strPalyerStatus = "Играет музыка и ведётся запись!"
                ' RecordStop also has an empty body, so it keeps whatever text was last cached.
                Case EPlayerStatus.RecordStop
                Case EPlayerStatus.BassProblem
                    ' A message stored earlier, for example through the setter, is kept for
                    ' BassProblem. The default text is used only when nothing is cached.
                    If (m_strPalyerStatus.Length = 0) Then
                        m_strPalyerStatus = "Произошла ошибка во время подключения к радиостанции. Попробуйте ещё раз."
                    End If
                Case EPlayerStatus.WMALoadingProblem
                    m_strPalyerStatus = "Невозможно загрузить WMA plug-in."
                Case EPlayerStatus.WrongBassVersion
                    m_strPalyerStatus = "неверная версия Bass."
            End Select
            Return m_strPalyerStatus
        End Get
        Set(ByVal strStatus As String)
            m_strPalyerStatus = strStatus
        End Set
    End Property

    Protected Property RadioStationRef As String
        Get
            Return m_strRadioStationRef
        End Get
        Set(ByVal name As String)
            m_strRadioStationRef = name
        End Set
    End Property

    Protected Property SongBitrateRef As Integer
        Get
            Return m_intSongBitrateRef
        End Get
        Set(ByVal bitrate As Integer)
            m_intSongBitrateRef = bitrate
        End Set
    End Property

    Protected Property ErrorMessage As String
        Get
            Return m_strErrorMessage
        End Get
        Set(ByVal msg As String)
            m_strErrorMessage = msg
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Takes the host control, whose window handle BASS_Init uses and whose cursor signals blocking
    ''' work. The unmanaged ANSI user-agent copy is made here, before LoadPlayer points BASS at it.
    ''' </summary>
    Sub New(ByRef objForm As Control)
        'Load the form.
        m_objMainForm = objForm
        'Init the User Agent.
        m_pUserAgent = Runtime.InteropServices.Marshal.StringToHGlobalAnsi(m_staticUserAgent)
        'The Start/Stop System.Windows.Forms.Timers for checking in class RPlayer. 
        AddHandler m_tmrUpdateStatus.Tick, AddressOf TimerProc
        ' The status timer stays stopped until ThreadStationConnect calls StartWatchUpdate.
        m_tmrUpdateStatus.Stop()
    End Sub

#Region "Load and Unload"
    ''' <summary>
    ''' Returns True only if every step succeeds: version check, device init, loading the WMA add-on
    ''' and setting the WMA prebuffer option. Any failure after the version check raises a
    ''' BassProblem event.
    ''' </summary>
    Public Function LoadPlayer() As Boolean
        Dim bResult As Boolean = False
        Try
            ' Registers the BASS.NET wrapper before any other BASS call is made.
            BassNet.Registration("registered.user@mail.example", "YOUR-BASS-REGISTRATION-KEY")
            'Before trying to initialize we mast do some verify.
            If Utils.HighWord(Bass.BASS_GetVersion()) <> 516 Then
                RaisePlayerEvent(EPlayerStatus.WrongBassVersion)
                Exit Function
            Else
                'We have only one AudioProfile. 
                Bass.BASS_SetConfigPtr(BASSConfig.BASS_CONFIG_NET_AGENT, m_pUserAgent)
                ' Uses device -1 (the default output) at 44100 Hz and passes the host window's
                ' handle. If this returns False, bResult stays False and BassProblem is raised
                ' below.
                If Bass.BASS_Init(-1, 44100, BASSInit.BASS_DEVICE_DEFAULT, m_objMainForm.Handle, Nothing) Then
                    'Load Windows Media Audio plug in. It's required for many online stations.
                    m_wmaPlugIn = Bass.BASS_PluginLoad("basswma.dll")
                    If m_wmaPlugIn <> 0 Then
                        'try to set the Windows Media preload to false.
                        'Applications that play "on-demand" files, or have their own buffering scheme, might want to disable it. 
                        If Not Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_WMA_PREBUF, False) Then
                            RaisePlayerEvent(EPlayerStatus.WMALoadingProblem)
                        Else
                            ' Network settings apply to streams created afterwards: a 7000 ms
                            ' buffer, no prebuffer, passive mode and a 5000 ms connection timeout.
                            Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_NET_PLAYLIST, 2)
                            Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_NET_BUFFER, 7000)
                            Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_NET_PREBUF, 0)
                            Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_NET_PASSIVE, True)
                            Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_NET_TIMEOUT, 5000)
                            Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_WMA_PREBUF, False)
                            ' Assigning an empty proxy turns off any proxy BASS already has
                            ' configured.
                            Proxy = ""
                            ' The download callback is held in a field so it stays alive.
                            ' ThreadStartPlay hands it to BASS_StreamCreateURL.
                            m_funStreamCallbackURL = New DOWNLOADPROC(AddressOf fCallbackStreamInfo)
                            Volume = Bass.BASS_GetConfig(BASSConfig.BASS_CONFIG_GVOL_STREAM)
                            bResult = True
                        End If
                    End If
                End If
            End If
            'Trow Player Event.
            If bResult Then
                'Is done. 
                RaisePlayerEvent(EPlayerStatus.PlayerReady)
            Else
                RaisePlayerEvent(EPlayerStatus.BassProblem, "Невозможно инициализировать плеер!")
            End If
        Catch ex As Exception
            ' An exception returns False without raising any status event, unlike the other
            ' failure paths.
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' StopPlay(True) runs before BASS_Free, so the channel is stopped while BASS is still
    ''' initialized, and no PlayerStop event is raised. The first exception ends the sequence
    ''' silently.
    ''' </summary>
    Public Sub UnloadPlayer()
        Try
            'Stop the status timer.
            m_tmrUpdateStatus.Stop()
            'Stop player fast.
            StopPlay(True)

            Bass.BASS_PluginFree(m_wmaPlugIn)
            Bass.BASS_PluginFree(0)
            Bass.BASS_Stop()
            Bass.BASS_Free()
            ' The proxy string is freed only after BASS_Free, so BASS no longer points at it.
            If m_pProxyAgent <> IntPtr.Zero Then Runtime.InteropServices.Marshal.FreeHGlobal(m_pProxyAgent)
            m_pProxyAgent = IntPtr.Zero
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Configuration Property's"

    ''' <summary>
    ''' The stored string is returned as given, even when the BASS proxy setting was not changed.
    ''' </summary>
    Public Property Proxy As String
        Get
            Return m_strProxy
        End Get
        Set(ByVal strNewProxy As String)
            m_strProxy = strNewProxy
            If Not String.IsNullOrEmpty(m_strProxy) Then
                ' Every non-empty proxy value allocates a new unmanaged ANSI copy for BASS to
                ' point at; the previous copy is freed once BASS points at the new one.
                Dim pOldProxyAgent As IntPtr = m_pProxyAgent
                m_pProxyAgent = Runtime.InteropServices.Marshal.StringToHGlobalAnsi(m_strProxy)
                Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_NET_PROXY, 1)
                Bass.BASS_SetConfigPtr(BASSConfig.BASS_CONFIG_NET_PROXY, m_pProxyAgent)
                If pOldProxyAgent <> IntPtr.Zero Then Runtime.InteropServices.Marshal.FreeHGlobal(pOldProxyAgent)
            Else
                ' An empty value switches the proxy off only if BASS reports one set. The old
                ' unmanaged copy stays allocated until the next non-empty value or UnloadPlayer.
                Dim proxytype As Integer = Bass.BASS_GetConfig(BASSConfig.BASS_CONFIG_NET_PROXY)
                If proxytype <> 0 Then Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_NET_PROXY, 0)
            End If
        End Set
    End Property

    'Set timeout for buffering.
    Public Property NetBuffer As Integer 'millisec
        Get
            ' No local copy is kept. Reads and writes go straight to the BASS network buffer
            ' length, in milliseconds.
            Return Bass.BASS_GetConfig(BASSConfig.BASS_CONFIG_NET_BUFFER)
        End Get
        Set(val As Integer)
            Bass.BASS_SetConfig(BASSConfig.BASS_CONFIG_NET_BUFFER, val)
        End Set
    End Property
#End Region

#Region "Play and Stop Stark"
    ''' <summary>
    ''' Runs synchronously on the caller's thread. It returns only after connecting, buffering and
    ''' starting playback, or after one of those steps fails.
    ''' </summary>
    Public Sub StartPlay(ByVal strStationLink As String, ByVal strRadioStationName As String,
                        ByVal intSongBitrate As Integer, Optional ByVal bShowSongInfo As Boolean = False)
        'Before start connect try for sure to kill previously channel.
        StopPlay()
        'Start to play.
        If (Not String.IsNullOrEmpty(strStationLink)) And (Not IsPlaying) Then
            ' These values are stored after StopPlay because StopPlay's CleanParameters clears
            ' RadioStationLink and RadioStationRef. Storing them earlier would lose them.
            RadioStationLink = strStationLink
            ShowSongInfo = bShowSongInfo
            RadioStationRef = strRadioStationName
            SongBitrateRef = intSongBitrate
            ThreadStationConnect()
        End If
    End Sub


    ''' <summary>
    ''' Runs on the UI thread. It connects through a worker, polls the buffer fill, then attaches
    ''' syncs and starts playback, raising a status event at each stage.
    ''' </summary>
    Protected Sub ThreadStationConnect()
        If Not String.IsNullOrEmpty(RadioStationLink) And Not IsPlaying Then
            'Start set timerStatus1.
            StartWatchUpdate()
            'Send the request for start player.
            RaisePlayerEvent(EPlayerStatus.PlayerStartToConnect)
            'Switch the sort out UI freese.
            m_objMainForm.Cursor = Cursors.WaitCursor
            'Start Main Thread 
            'Send request freq to the radiostation.
            m_newThread = New Threading.Thread(AddressOf ThreadStartPlay)
            ' Join right after Start makes the UI thread wait until stream creation returns, which
            ' is why the wait cursor is shown around it.
            m_newThread.Start()
            m_newThread.Join()
            m_objMainForm.Cursor = Cursors.Default
            ' PlayerConnected and StationConnectError are mutually exclusive, depending on whether
            ' the worker produced a non-zero handle.
            If (m_streamRadioChannel <> 0) Then RaisePlayerEvent(EPlayerStatus.PlayerConnected) 'events.
            If (m_streamRadioChannel = 0) Then
                RaisePlayerEvent(EPlayerStatus.StationConnectError)
            Else
                'Show information about Station.
                'Clear the Bass Cache.
                m_streamTagInfo = New TAG_INFO(RadioStationLink)
                ' -1 means the stream length is unknown. The loop then reads the WMA buffer
                ' percentage instead of computing one from file positions.
                Dim intStreamFileSize As Integer = -1
                RaisePlayerEvent(EPlayerStatus.StationLoadingInProgress)
                'Check buffer.
                While (True)
                    Dim nProgress As Integer = -1
                    ' StopPlay sets Status to PlayerStop through CleanParameters. Checking on each
                    ' pass lets a stop that arrives during DoEvents end this method before any
                    ' sync is set or playback starts.
                    If (Status = EPlayerStatus.PlayerStop) Then Exit Sub
                    intStreamFileSize = Bass.BASS_StreamGetFilePosition(m_streamRadioChannel, BASSStreamFilePosition.BASS_FILEPOS_END)
                    If (intStreamFileSize <> -1) Then
                        ' Example: with END 100000, DOWNLOAD 60000 and CURRENT 10000, the buffered
                        ' share is (60000 - 10000) * 100 / 100000 = 50 percent.
                        nProgress = CInt((((Bass.BASS_StreamGetFilePosition(m_streamRadioChannel, BASSStreamFilePosition.BASS_FILEPOS_DOWNLOAD) - Bass.BASS_StreamGetFilePosition(m_streamRadioChannel, BASSStreamFilePosition.BASS_FILEPOS_CURRENT)) * 100) / intStreamFileSize))
                    Else
                        ' For streams of unknown length, the WMA buffer position is used directly
                        ' as the percentage.
                        nProgress = Bass.BASS_StreamGetFilePosition(m_streamRadioChannel, BASSStreamFilePosition.BASS_FILEPOS_WMA_BUFFER)
                    End If
                    ' The loop ends when progress is unavailable (-1), when the handle is gone, or
                    ' when more than 75 percent is buffered. Otherwise it polls every 100 ms.
                    If (nProgress = -1) Then
                        Exit While
                    ElseIf (m_streamRadioChannel = 0) Then
                        Exit While
                    ElseIf (nProgress > 75) Then
                        Exit While
                    ElseIf (nProgress >= 0) Then
                        ' The percentage travels as the event message, for example "50".
                        RaisePlayerEvent(EPlayerStatus.StationBuffering, nProgress.ToString())
                    End If
                    ' The window goes on handling its messages (a stop among them) while the buffer fills.
                    Threading.Thread.Sleep(100)
                    Application.DoEvents()
                End While
                ' ReadyToPlayStation is raised even if the loop ended because progress could not
                ' be read.
                RaisePlayerEvent(EPlayerStatus.ReadyToPlayStation)
                'SongInfo delegate.
                m_strSongInfoTmp = ""
                ' Called before playback so that RadioStation and SongBitrate hold tag values or
                ' the StartPlay fallbacks.
                GetRadioChannelInfo()
                'Set sync callbacks.
                ' The delegates are held in fields so the garbage collector keeps them alive while
                ' native BASS holds pointers to them.
                m_funMetaSync = New SYNCPROC(AddressOf fCallbackMetaSync)
                m_funEndSync = New SYNCPROC(AddressOf fCallbackEndSync)
                ' The end sync calls fCallbackEndSync, which stops and cleans up the player when
                ' the stream ends.
                Bass.BASS_ChannelSetSync(m_streamRadioChannel, BASSSync.BASS_SYNC_END, 0, m_funEndSync, IntPtr.Zero)
                ' The metadata syncs go to fCallbackMetaSync, which has an empty body. Titles
                ' reach SongName through the timer's polling of tags instead.
                Bass.BASS_ChannelSetSync(m_streamRadioChannel, BASSSync.BASS_SYNC_META, 0, m_funMetaSync, IntPtr.Zero)
                Bass.BASS_ChannelSetSync(m_streamRadioChannel, BASSSync.BASS_SYNC_OGG_CHANGE, 0, m_funMetaSync, IntPtr.Zero)
                Bass.BASS_ChannelSetSync(m_streamRadioChannel, BASSSync.BASS_SYNC_WMA_CHANGE, 0, m_funMetaSync, IntPtr.Zero)
                Bass.BASS_ChannelSetSync(m_streamRadioChannel, BASSSync.BASS_SYNC_WMA_META, 0, m_funMetaSync, IntPtr.Zero)
                Bass.BASS_ChannelSetSync(m_streamRadioChannel, CType(100, BASSSync), 0, m_funMetaSync, IntPtr.Zero)
                'Start play this channel on Bass.dll
                If Not Bass.BASS_ChannelPlay(m_streamRadioChannel, False) Then
                    ' Either event is later handled by TimerProc: BassProblem turns into
                    ' StationPlaying or PlayerStop depending on whether a handle remains.
                    RaisePlayerEvent(EPlayerStatus.BassProblem)
                Else
                    RaisePlayerEvent(EPlayerStatus.StationPlaying)
                End If
            End If
        Else
            ' Reached only when the link is empty or a stream already exists. StartPlay checks
            ' both before calling this method.
            RaisePlayerEvent(EPlayerStatus.PlayerStop)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread that ThreadStationConnect starts, and writes the new handle into
    ''' m_streamRadioChannel.
    ''' </summary>
    Protected Sub ThreadStartPlay()
        Try
            'Create stream.
            m_streamRadioChannel = Bass.BASS_StreamCreateURL(RadioStationLink, 0, BASSFlag.BASS_STREAM_BLOCK Or BASSFlag.BASS_STREAM_STATUS Or BASSFlag.BASS_STREAM_AUTOFREE, m_funStreamCallbackURL, IntPtr.Zero)
            'Check for success. And try with WMA.
            If (Status = EPlayerStatus.PlayerStop) Then
                Exit Sub
            Else
                ' If the generic URL stream fails, the WMA add-on is tried with the same link and
                ' flags.
                If m_streamRadioChannel = 0 Then
                    m_streamRadioChannel = BassWma.BASS_WMA_StreamCreateURL(RadioStationLink, 0, 0, BASSFlag.BASS_STREAM_BLOCK Or BASSFlag.BASS_STREAM_STATUS Or BASSFlag.BASS_STREAM_AUTOFREE)
                End If
            End If
            'Evaluate Status...
            If (Status = EPlayerStatus.PlayerStop) Then Exit Sub
        Catch ex As Threading.ThreadAbortException
            ' ResetAbort stops the abort raised by WaitThreadStartPlay from being thrown again, so
            ' the worker ends normally.
            Threading.Thread.ResetAbort()
        End Try
    End Sub

    ''' <summary>
    ''' Only a worker still in the Running state is waited for. It gets a fixed 3 seconds on the
    ''' calling thread and is then aborted, and the reference is cleared in every case.
    ''' </summary>
    Protected Sub WaitThreadStartPlay()
        If m_newThread IsNot Nothing Then
            'Switch the sort out UI freese.
            m_objMainForm.Cursor = Cursors.WaitCursor
            ' Other thread states, such as finished or blocked in a wait, skip the sleep and
            ' abort.
            If (m_newThread.ThreadState = Threading.ThreadState.Running) Then
                '3 sec.
                Threading.Thread.Sleep(3000)
                m_newThread.Abort()
            End If
            m_objMainForm.Cursor = Cursors.Default
            m_newThread = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when no handle exists. With bForce, the PlayerStop event is skipped, but Status
    ''' still ends as PlayerStop through CleanParameters.
    ''' </summary>
    Public Sub StopPlay(Optional bForce As Boolean = False)
        If (m_streamRadioChannel <> 0) Then
            If Not bForce Then RaisePlayerEvent(EPlayerStatus.PlayerStop)
            StopWatchUpdate()
            ' The worker is dealt with before the channel is stopped, so it cannot store a new
            ' handle after this point.
            WaitThreadStartPlay()

            ' A failed channel stop raises BassProblem, but the handle is still cleared and the
            ' state reset below.
            If Not Bass.BASS_ChannelStop(m_streamRadioChannel) Then
                RaisePlayerEvent(EPlayerStatus.BassProblem)
            End If
            m_streamRadioChannel = 0
            CleanParameters()
        End If
    End Sub

    ''' <summary>
    ''' Sets Status directly without raising an event. ShowSongInfo and SongBitrateRef are left
    ''' unchanged because StartPlay sets them again.
    ''' </summary>
    Protected Sub CleanParameters()
        Status = EPlayerStatus.PlayerStop
        m_streamRadioChannel = 0
        RadioStation = ""
        SongBitrate = 0
        SongName = ""
        RadioStationLink = ""
        RadioStationRef = ""
        ' Empties the shared tag buffer so a stale station's tags cannot be parsed for the next
        ' stream.
        m_stbStationInfo.Remove(0, m_stbStationInfo.Length)
        ErrorMessage = ""
    End Sub
#End Region

#Region "StartWatchUpdate StopWatchUpdate"
    Protected Sub StartWatchUpdate()
        ' The timer is a Windows Forms timer, so TimerProc runs on the UI thread every 500 ms.
        m_tmrUpdateStatus.Interval = 500
        m_tmrUpdateStatus.Start()
    End Sub

    Protected Sub StopWatchUpdate()
        m_tmrUpdateStatus.Stop()
    End Sub
#End Region

#Region "Timer Proc"
    ''' <summary>
    ''' Moves short-lived statuses back to StationPlaying and refreshes tag data while playing. It
    ''' then re-raises the resulting status on every tick.
    ''' </summary>
    Private Sub TimerProc(sender As Object, e As EventArgs)
        Dim stsNow As EPlayerStatus = Status 'Get last player status.
        Select Case stsNow
            ' PlayerConnected and ReadyToPlayStation have empty bodies. Visual Basic cases do not
            ' fall through, so only StationPlaying refreshes tags.
            Case EPlayerStatus.PlayerConnected
            Case EPlayerStatus.ReadyToPlayStation
            Case EPlayerStatus.StationPlaying
                GetRadioChannelInfo()
                'SongInfo.
                If (ShowSongInfo And Not (m_strSongInfoTmp.CompareTo(SongName) = 0)) Then
                    ' SongInfoSync lasts one tick and is then turned back into StationPlaying.
                    Status = EPlayerStatus.SongInfoSync
                End If
                m_strSongInfoTmp = SongName
            Case EPlayerStatus.SongInfoSync
                'Get back.
                Status = EPlayerStatus.StationPlaying
            ' RecordStarted and RecordStop are shown for one tick only, then playback status
            ' resumes.
            Case EPlayerStatus.RecordStarted
                'Get back. And switch to normal mode.
                Status = EPlayerStatus.StationPlaying
            Case EPlayerStatus.RecordStop
                'Get back. And switch to normal mode.
                Status = EPlayerStatus.StationPlaying
            ' BassProblem is resolved on the next tick: back to StationPlaying if a handle still
            ' exists, otherwise PlayerStop.
            Case EPlayerStatus.BassProblem
                If IsPlaying Then
                    Status = EPlayerStatus.StationPlaying
                Else
                    Status = EPlayerStatus.PlayerStop
                End If
        End Select
        ' Raises the current status every tick, so subscribers receive an update every 500 ms even
        ' when nothing changed.
        RaisePlayerEventEx()
    End Sub
#End Region

#Region "SongInfo and SongInfoRef"
    ''' <summary>
    ''' Collects the stream's tags into one newline-separated text and parses it, then fills in any
    ''' missing station name or bitrate from the values passed to StartPlay.
    ''' </summary>
    Protected Sub GetRadioChannelInfo()
        If IsPlaying Then
            If (m_stbStationInfo.Length > 0) Then m_stbStationInfo.Remove(0, m_stbStationInfo.Length)
            Dim arrMetaTagsInfo As String()
            ' From the header tags, only the first non-null set is used, tried in order ICY, HTTP,
            ' WMA.
            arrMetaTagsInfo = Bass.BASS_ChannelGetTagsICY(m_streamRadioChannel)
            If (arrMetaTagsInfo Is Nothing) Then arrMetaTagsInfo = Bass.BASS_ChannelGetTagsHTTP(m_streamRadioChannel)
            If (arrMetaTagsInfo Is Nothing) Then arrMetaTagsInfo = Bass.BASS_ChannelGetTagsWMA(m_streamRadioChannel)

            If (arrMetaTagsInfo IsNot Nothing) Then
                Dim strTempICY As String
                For Each strTempICY In arrMetaTagsInfo
                    m_stbStationInfo.Append(strTempICY)
                    m_stbStationInfo.Append(Environment.NewLine)
                Next
                arrMetaTagsInfo = Nothing
            End If

            ' From the in-stream metadata, META is tried first and OGG only if META is null. These
            ' lines are appended after the header lines.
            arrMetaTagsInfo = Bass.BASS_ChannelGetTagsMETA(m_streamRadioChannel)
            If arrMetaTagsInfo Is Nothing Then arrMetaTagsInfo = Bass.BASS_ChannelGetTagsOGG(m_streamRadioChannel)

            If (arrMetaTagsInfo IsNot Nothing) Then
                Dim strTempMeta As String
                For Each strTempMeta In arrMetaTagsInfo
                    m_stbStationInfo.Append(strTempMeta)
                    m_stbStationInfo.Append(Environment.NewLine)
                Next
                arrMetaTagsInfo = Nothing
            End If
            If (m_stbStationInfo.Length > 0) Then
                Dim strTempRadioStationInfo As String = m_stbStationInfo.ToString()
                GetStationInfo(strTempRadioStationInfo)
            End If
        End If
        ' These fallbacks also run when no stream is playing, as long as the current values are
        ' empty or zero.
        If String.IsNullOrEmpty(RadioStation) Then RadioStation = RadioStationRef
        If SongBitrate = 0 Then SongBitrate = SongBitrateRef
    End Sub

    ''' <summary>
    ''' Goes through each line and keeps the last bitrate and title it finds, so later lines
    ''' override earlier ones.
    ''' </summary>
    Protected Sub GetStationInfo(strStationInfo As String)
        If Not String.IsNullOrEmpty(strStationInfo) Then
            Dim eolIndex As Integer
            Dim index As Integer
            Dim strStationInfos As String()
            Dim onestr As String
            Dim brInt, bitcount As Integer
            strStationInfos = Split(strStationInfo, Environment.NewLine)
            For Each onestr In strStationInfos
                index = onestr.IndexOf("icy-br:")
                If (index >= 0) Then
                    ' icy-br is already in kbps. Val takes the leading number, so "128,128" gives
                    ' 128 and a value with no number gives 0.
                    SongBitrate = CInt(Val(onestr.Substring(index + "icy-br:".Length).Trim()))
                Else
                    ' Some streams report the bitrate in bits per second. Example: "CurrentBitrate
                    ' :128000" gives 128000 / 1000 = 128 kbps.
                    index = onestr.IndexOf("CurrentBitrate :")
                    If (index >= 0) Then
                        brInt = CInt(Val(onestr.Substring(index + "CurrentBitrate :".Length).Trim()))
                        ' CInt rounds half to even. For example, 127500 gives 127.5, which becomes
                        ' 128.
                        SongBitrate = CInt(brInt / 1000)
                    Else
                        index = onestr.IndexOf("CurrentBitrate=")
                        If (index >= 0) Then
                            bitcount = CInt(Val(onestr.Substring(index + "CurrentBitrate=".Length).Trim()))
                            ' The quotient is a Double and is converted to Integer on assignment,
                            ' so it rounds the same way as the branch above.
                            SongBitrate = bitcount / 1000
                        End If
                    End If
                End If
                ' Example: "StreamTitle='Artist - Song';" gives a start of 13 characters after the
                ' quote. The "';" is found at index 26, so the title is the 13 characters "Artist
                ' - Song".
                index = onestr.IndexOf("StreamTitle='")
                If (index >= 0) Then
                    eolIndex = onestr.IndexOf("';", index + ("StreamTitle='").Length + 1)
                    If (eolIndex > 0) Then SongName = onestr.Substring(index + ("StreamTitle='").Length,
                        eolIndex - index - ("StreamTitle='").Length).Trim()
                End If
            Next
        End If
    End Sub
#End Region

#Region "Player - Raise Status Events and evaluate Data."
    Public Delegate Sub RCPlayerEventHandler(ByVal sender As Object, ByVal e As RCPlayerEventArgs)

    ''' <summary>
    ''' The single status channel to the host. Every status change made through RaisePlayerEvent
    ''' arrives here with the new status and an optional message.
    ''' </summary>
    Public Event RCPlayerStatusUpdated As RCPlayerEventHandler

    Protected Sub OnStatusUpdated(ByVal e As RCPlayerEventArgs)
        ' Handlers run synchronously on the calling thread, which is the UI thread for calls from
        ' the timer and from StartPlay.
        RaiseEvent RCPlayerStatusUpdated(Me, e)
    End Sub

    ''' <summary>
    ''' Passed to BASS_StreamCreateURL as the download callback. Its body is empty, so downloaded
    ''' data is not examined.
    ''' </summary>
    Private Sub fCallbackStreamInfo(ByVal buffer As IntPtr, ByVal length As Integer, ByVal user As IntPtr)
    End Sub

    Protected Sub fCallbackMetaSync(ByVal handle As Integer, ByVal channel As Integer, ByVal data As Integer, ByVal user As IntPtr)
    End Sub

    ''' <summary>
    ''' Set as the stream-end sync. It stops without a PlayerStop event, but CleanParameters still
    ''' leaves Status as PlayerStop.
    ''' </summary>
    Protected Sub fCallbackEndSync(ByVal handle As Integer, ByVal channel As Integer, ByVal data As Integer, ByVal user As IntPtr)
        StopPlay(True)
    End Sub

    ''' <summary>
    ''' Status is set before the event is raised, so handlers that read Status or StatusMsg already
    ''' see the new state.
    ''' </summary>
    Protected Sub RaisePlayerEvent(ByVal ePlayerStatus As EPlayerStatus, Optional ByVal strMessage As String = "")
        Status = ePlayerStatus
        OnStatusUpdated(New RCPlayerEventArgs(Status, strMessage))
    End Sub

    ''' <summary>
    ''' Re-raises the current Status with an empty message. TimerProc calls it once per tick.
    ''' </summary>
    Protected Sub RaisePlayerEventEx(Optional ByVal strMessage As String = "")
        RaisePlayerEvent(Status)
    End Sub

    Public Delegate Sub UpdatePlayerEventDelegate(ByVal ePlayerStatus As EPlayerStatus, ByVal strMessage As String)

    ''' <summary>
    ''' Does the same as RaisePlayerEvent, but has the UpdatePlayerEventDelegate signature so that
    ''' delegate can wrap it.
    ''' </summary>
    Protected Sub fCallbackPlayerEvent(ByVal ePlayerStatus As EPlayerStatus, ByVal strMessage As String)
        Status = ePlayerStatus
        OnStatusUpdated(New RCPlayerEventArgs(Status, strMessage))
    End Sub
#End Region

#Region "Get Bass Error"
    ''' <summary>
    ''' Returns the last BASS error as an integer so it can be compared with numeric codes below.
    ''' </summary>
    Protected Function GetBassErrorCode() As Integer
        Return CInt(Bass.BASS_ErrorGetCode())
    End Function

    ''' <summary>
    ''' Translates the last BASS error into ErrorMessage. The message is cleared first, so codes at
    ''' or below BASS_OK and codes with no case leave it empty.
    ''' </summary>
    Protected Sub CheckErrorCode()
        Dim error_code As Integer = GetBassErrorCode()
        ErrorMessage = ""
        If (error_code > BASSError.BASS_OK) Then
            Select Case error_code
                Case BASSError.BASS_OK
                    ErrorMessage = "All Is OK."
                Case BASSError.BASS_ERROR_MEM
                    ErrorMessage = "Memory error."
                Case BASSError.BASS_ERROR_FILEOPEN
                    ErrorMessage = "Can't open the file."
                Case BASSError.BASS_ERROR_DRIVER
                    ErrorMessage = "Can't find a free/valid driver."
                Case BASSError.BASS_ERROR_BUFLOST
                    ErrorMessage = "The sample buffer was lost."
                Case BASSError.BASS_ERROR_HANDLE
                    ErrorMessage = "Invalid handle."
                Case BASSError.BASS_ERROR_FORMAT
                    ErrorMessage = "Unsupported sample format."
                Case BASSError.BASS_ERROR_POSITION
                    ErrorMessage = "Invalid playback position."
                Case BASSError.BASS_ERROR_INIT
                    ErrorMessage = "BASS_Init has not been successfully called."
                Case BASSError.BASS_ERROR_START
                    ErrorMessage = "BASS_Start has not been successfully called."
                Case 12
                    ErrorMessage = "No CD in drive."
                Case 13
                    ErrorMessage = "Invalid track number."
                Case BASSError.BASS_ERROR_ALREADY
                    ErrorMessage = "Already initialized/paused/whatever."
                Case 16
                    ErrorMessage = "Not paused."
                Case BASSError.BASS_ERROR_NOTAUDIO
                    ErrorMessage = "Not an audio track."
                Case BASSError.BASS_ERROR_NOCHAN
                    ErrorMessage = "Can't get a free channel."
                Case BASSError.BASS_ERROR_ILLTYPE
                    ErrorMessage = "An illegal type was specified."
                Case BASSError.BASS_ERROR_ILLPARAM
                    ErrorMessage = "An illegal parameter was specified."
                Case BASSError.BASS_ERROR_NO3D
                    ErrorMessage = "No 3D support."
                Case BASSError.BASS_ERROR_NOEAX
                    ErrorMessage = "No EAX support."
                Case BASSError.BASS_ERROR_DEVICE
                    ErrorMessage = "Illegal device number."
                Case BASSError.BASS_ERROR_NOPLAY
                    ErrorMessage = "Not playing."
                Case BASSError.BASS_ERROR_FREQ
                    ErrorMessage = "Illegal sample rate."
                Case BASSError.BASS_ERROR_NOTFILE
                    ErrorMessage = "The stream is not a file stream."
                Case BASSError.BASS_ERROR_NOHW
                    ErrorMessage = "No hardware voices available."
                Case BASSError.BASS_ERROR_EMPTY
                    ErrorMessage = "The MOD music has no sequence data."
                Case BASSError.BASS_ERROR_NONET
                    ErrorMessage = "No internet connection could be opened."
                    ' A network failure also stops playback without a PlayerStop event, so Status
                    ' quietly becomes PlayerStop.
                    StopPlay(True)
                Case BASSError.BASS_ERROR_CREATE
                    ErrorMessage = "Couldn't create the file."
                Case BASSError.BASS_ERROR_NOFX
                    ErrorMessage = "Effects are not available."
                Case 35
                    ErrorMessage = "The channel is playing."
                Case BASSError.BASS_ERROR_NOTAVAIL
                    ErrorMessage = "Requested data is not available."
                Case BASSError.BASS_ERROR_DECODE
                    ErrorMessage = "The channel is a 'decoding channel'."
                Case BASSError.BASS_ERROR_DX
                    ErrorMessage = "A sufficient DirectX version is not installed."
                Case BASSError.BASS_ERROR_TIMEOUT
                    ErrorMessage = "Connection timedout. The server did not respond to the request within the timeout period."
                Case BASSError.BASS_ERROR_FILEFORM
                    ErrorMessage = "Unsupported file format."
                Case BASSError.BASS_ERROR_SPEAKER
                    ErrorMessage = "Unavailable speaker."
                Case BASSError.BASS_ERROR_VERSION
                    ErrorMessage = "Invalid BASS version (used by add-ons)."
                Case BASSError.BASS_ERROR_CODEC
                    ErrorMessage = "Codec Is Not available or supported."
                Case BASSError.BASS_ERROR_UNKNOWN
                    ErrorMessage = "Some other mystery error."
                ' Codes from 1000 upward are reported by add-ons. Each is matched by its literal
                ' number and given a message naming its add-on.
                Case 1000
                    ErrorMessage = "BassWma: the file is protected."
                Case 1001
                    ErrorMessage = "BassWma: WM9 is required."
                Case 1002
                    ErrorMessage = "BassWma: access denied (user/pass is invalid)."
                Case 1003
                    ErrorMessage = "BassWma: no appropriate codec is installed."
                Case 1004
                    ErrorMessage = "BassWma: individualization is needed."
                Case 2000
                    ErrorMessage = "BassEnc: ACM codec selection cancelled."
                Case 2100
                    ErrorMessage = "BassEnc: Access denied (invalid password)."
                Case 3000
                    ErrorMessage = "BassVst: the given effect has no inputs and is probably a VST instrument and no effect."
                Case 3001
                    ErrorMessage = "BassVst: the given effect has no outputs."
                Case 3002
                    ErrorMessage = "BassVst: the given effect does not support realtime processing."
                Case 4000
                    ErrorMessage = "BassFx: Not a decoding channel."
                Case 4001
                    ErrorMessage = "BassFx: BPM detection is in use."
            End Select
        End If
    End Sub
#End Region

End Class
End Namespace
