Imports RCPRO

''' <summary>
''' Playing a station from the stub server, its status line, stop, volume and recording.
''' </summary>
Public Class PlaybackTests
    Inherits WindowTests

    ''' <summary>
    ''' Starts the main form, plays one station at high quality and returns once the status reads
    ''' "Играет музыка..." (music playing), so callers begin with a running stream.
    ''' </summary>
    Private Function PlayStation(ByVal eSection As EStationSection, ByVal intIndex As Integer) As TestMain
        Dim frmStart As TestMain = StartMain()
        ' A station with only a low-quality link plays that one at any quality.
        frmStart.btnQualityHigh.PerformClick()
        frmStart.lstSections.SelectedIndex = eSection
        frmStart.lstStations.SelectedIndex = intIndex
        Assert.True(WaitFor(Function() frmStart.lblPlayerStatus.Values.Text = "Играет музыка..."))
        Return frmStart
    End Function

    <Fact>
    Public Sub AStationPlaysWithItsSongAndBitrateAndStops()
        Dim frmStart As TestMain = StartMain()
        Dim lstStatus As New List(Of String)
        ' The handler copies the status text on every update, because the connecting and buffering
        ' states pass before the song title arrives and could not be checked afterwards.
        AddHandler frmStart.Player.RCPlayerStatusUpdated, Sub(s, e) lstStatus.Add(frmStart.lblPlayerStatus.Values.Text)
        frmStart.lstSections.SelectedIndex = EStationSection.POP
        ' Радио 101 Поп plays from the prefix the vendor's server gave.
        frmStart.lstStations.SelectedIndex = 1
        ' The song line is the station name, a dash and the stream's title; the bitrate goes in
        ' its extra text.
        Assert.True(WaitFor(Function() frmStart.lblSongInfo.Values.Text.StartsWith("Радио 101 Поп - Artist")))
        Assert.Equal("Играет музыка...", frmStart.lblPlayerStatus.Values.Text)
        Assert.Contains("Подключение к станции...", lstStatus)
        Assert.Contains(lstStatus, Function(s) s.StartsWith("Буферизация..."))
        Assert.Equal("64 Кбит/с", frmStart.lblSongInfo.Values.ExtraText)

        ' The title follows the stream.
        Dim strFirst As String = frmStart.lblSongInfo.Values.Text
        ' Waiting for a different title shows that the line keeps following the stream while it
        ' plays.
        Assert.True(WaitFor(Function() frmStart.lblSongInfo.Values.Text <> strFirst AndAlso frmStart.lblSongInfo.Values.Text.Contains(" - Artist")))

        frmStart.btnStop.PerformClick()
        ' Stop must clear the song line and set the stopped status before this call returns.
        Assert.False(frmStart.Player.IsPlaying)
        Assert.Equal("Проигрывание остановленно!", frmStart.lblPlayerStatus.Values.Text)
        Assert.Equal("", frmStart.lblSongInfo.Values.Text)
    End Sub

    <Fact>
    Public Sub TheVolumeMovesByStepsWithin0And100()
        Dim frmStart As TestMain = StartMain()
        ' From 50, seven steps of 10 would reach 120, so the value stops at 100; SetVolume then
        ' returns 90, and twelve steps down from 90 stop at 0.
        For i As Integer = 1 To 7
            frmStart.btnVolUp.PerformClick()
        Next
        Assert.Equal(100, frmStart.m_intCurrVol)
        Assert.Equal(100, frmStart.Player.Volume)
        Assert.Equal("гр. 100", frmStart.lblVolLevel.Values.Text)
        Assert.Equal(90, frmStart.SetVolume(frmMain.EVolumeDir.down))
        For i As Integer = 1 To 12
            frmStart.btnVolDown.PerformClick()
        Next
        Assert.Equal(0, frmStart.m_intCurrVol)
        Assert.Equal(0, frmStart.Player.Volume)
    End Sub

    <Fact>
    Public Sub RecordingWritesAGrowingMp3UntilStopped()
        ' OTHER index 1 is Детское радио, whose name begins the file name.
        Dim frmStart As TestMain = PlayStation(EStationSection.OTHER, 1)
        ' A record folder that is gone fails the first try; the next one records.
        Directory.Delete(frmStart.Player.Folder, True)
        ' With the folder gone, the first press must leave the button unchecked instead of showing
        ' a recording.
        frmStart.btnRecord.PerformClick()
        Assert.False(frmStart.btnRecord.Checked)
        Directory.CreateDirectory(frmStart.Player.Folder)
        frmStart.btnRecord.PerformClick()
        Assert.True(frmStart.btnRecord.Checked)
        Assert.Equal("Играет музыка и ведётся запись!", frmStart.lblPlayerStatus.Values.Text)
        Dim strFile As String = frmStart.Player.LameOutputFile
        ' Folder ends with a directory separator, so one is added to the file's directory before
        ' comparing.
        Assert.Equal(frmStart.Player.Folder, Path.GetDirectoryName(strFile) & Path.DirectorySeparatorChar)
        Assert.StartsWith("Детское радио [", Path.GetFileName(strFile))
        Assert.EndsWith(".mp3", strFile)
        ' The condition never holds, so this only lets the recording run for the whole wait before
        ' the size is taken.
        WaitFor(Function() False, 2)
        Dim lngSize As Long = New FileInfo(strFile).Length
        Assert.True(WaitFor(Function() New FileInfo(strFile).Length > lngSize))
        ' The stations send MP3 frames.
        Dim arrBytes As Byte() = File.ReadAllBytes(strFile)
        ' 0xFF followed by 0xFB begins an MPEG-1 Layer III frame header; the range stops one short
        ' of the end so i + 1 stays in bounds.
        Assert.Contains(Enumerable.Range(0, arrBytes.Length - 1), Function(i) arrBytes(i) = &HFF And arrBytes(i + 1) = &HFB)

        frmStart.btnRecord.PerformClick()
        Assert.False(frmStart.btnRecord.Checked)
        Assert.False(frmStart.Player.IsRecording)
        ' After the stop the size must hold through the same wait while playback goes on.
        lngSize = New FileInfo(strFile).Length
        WaitFor(Function() False, 2)
        Assert.Equal(lngSize, New FileInfo(strFile).Length)
        Assert.True(frmStart.Player.IsPlaying)
    End Sub

    <Fact>
    Public Sub ARecordingWithNoFolderSetGoesToTheMusicFolder()
        ' The music folder is created first because it may not exist on the test machine.
        Dim strMusic As String = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        Directory.CreateDirectory(strMusic)
        ' RPlayer is used directly, owned by a bare form, with LoadPlayer before StartPlay and
        ' UnloadPlayer at the end.
        Dim objPlayer As New RCPlayer.RPlayer(New Form)
        objPlayer.LoadPlayer()
        objPlayer.StartPlay("http://music.example/live", "Музыка", 128)
        objPlayer.StartRecord()
        Assert.Equal(strMusic, Path.GetDirectoryName(objPlayer.LameOutputFile))
        objPlayer.UnloadPlayer()
    End Sub

    <Fact>
    Public Sub ABitrateListInTheHeaderShowsItsFirstValue()
        Dim frmStart As TestMain = StartMain()
        ' The header's bitrate list is "128, 128"; the label must show its first value, not the 64
        ' passed in.
        frmStart.Player.StartPlay("http://list.example/live?icybr=128,%20128", "Список", 64)
        Assert.True(WaitFor(Function() frmStart.lblSongInfo.Values.ExtraText = "128 Кбит/с"))
    End Sub

    <Fact>
    Public Sub StopWorksWhileTheStationBuffers()
        Dim frmStart As TestMain = StartMain()
        ' The timer fires 100 ms after the start; bStopped being true right after StartPlay
        ' returns shows that the Tick, and so the stop, ran during that call.
        Dim tmrStop As New System.Windows.Forms.Timer With {.Interval = 100}
        Dim bStopped As Boolean = False
        AddHandler tmrStop.Tick, Sub()
                                     tmrStop.Stop()
                                     frmStart.btnStop.PerformClick()
                                     bStopped = True
                                 End Sub
        tmrStop.Start()
        ' The stream ends before its buffer is three quarters full.
        frmStart.Player.StartPlay("http://slow.example/live?end=1", "Медленная", 128)
        Assert.True(bStopped)
        Assert.False(frmStart.Player.IsPlaying)
        Assert.Equal("Проигрывание остановленно!", frmStart.lblPlayerStatus.Values.Text)
    End Sub

    <Fact>
    Public Sub AStationThatDoesNotAnswerShowsTheConnectError()
        Dim frmStart As TestMain = StartMain()
        ' StartPlay returns with the player stopped and the connect error in the status line.
        frmStart.Player.StartPlay("http://dead.example/live", "Нет ответа", 64)
        Assert.False(frmStart.Player.IsPlaying)
        Assert.Equal("Произошла ошибка во время подключения к радиостанции. Попробуйте ещё раз.", frmStart.lblPlayerStatus.Values.Text)
    End Sub

    <Fact>
    Public Sub AStreamThatEndsStopsThePlayer()
        Dim frmStart As TestMain = StartMain()
        ' The player is playing when StartPlay returns, then stops by itself once the stream ends.
        frmStart.Player.StartPlay("http://ending.example/live?end=6", "Конец", 128)
        Assert.True(frmStart.Player.IsPlaying)
        Assert.True(WaitFor(Function() Not frmStart.Player.IsPlaying))
    End Sub
End Class
