Imports System.IO

''' <summary>
''' Main player window: it reads the settings, builds the station catalogue and favourites in
''' RadioStationList, and drives RCPlayer.RPlayer from the buttons and lists. On load the catalogue
''' is filled before the saved favourite UIDs are resolved against it, and only then is the first
''' section selected. After the window appears, it checks for an update, rewrites the Radio 101 link
''' prefixes and may show the ad window. Choosing a section refills both m_lstSection and
''' lstStations, and choosing a station starts playback at m_eQuality. On closing, the player is
''' unloaded and the settings are written, with the favourites turned back into a UID string.
''' </summary>
Public Class frmMain

#Region " - ENUMS - "

    ''' <summary>
    ''' Direction for SetVolume; any value other than up lowers the volume.
    ''' </summary>
    Public Enum EVolumeDir As Integer
        down
        up
    End Enum

    ''' <summary>
    ''' Where the prefix of the Radio 101 links comes from: the vendor's server or the plain http one.
    ''' </summary>
    Public Enum E101Server As Integer
        ''' <summary>
        ''' With fromSite, UpdateRadioStationLinks swaps the original prefix for the URL passed in,
        ''' or for its stored site prefix when that is empty; with http it uses its fixed HTTP
        ''' prefix.
        ''' </summary>
        fromSite
        http
    End Enum

#End Region

#Region " - VARIABLES - "

    ''' <summary>
    ''' Each press moves the volume by this many points within 0..100, so from the default 50 it
    ''' takes five presses to reach either end.
    ''' </summary>
    Protected Const m_intVolStep As Integer = 10
    Protected Const m_cstrLicKeyUrl As String = "http://vendor.example/get-key/?info="

    ''' <summary>
    ''' SetVolume keeps this in 0..100, while ReadSettings takes the stored value as it is and
    ''' frmMain_Load hands it to the player.
    ''' </summary>
    Public m_intCurrVol As Integer = 50
    ''' <summary>
    ''' Compared with the application version in frmMain_Shown, so an empty value from a first run
    ''' always differs and shows the ad window.
    ''' </summary>
    Public m_strAdMsgID As String = ""
    ''' <summary>
    ''' Filled with a new GUID when the settings lack one, then passed to WebRequests, the update
    ''' check and the registration text.
    ''' </summary>
    Public m_strInstallID As String = ""
    ''' <summary>
    ''' Replaced only after MakeRegistration succeeds, and written to the settings file on close.
    ''' </summary>
    Protected m_strRegKey As String = ""
    ''' <summary>
    ''' Used once at load to restore favourites; on close the string is rebuilt from the list, not
    ''' from this field.
    ''' </summary>
    Protected m_strFavorites As String = ""
    ''' <summary>
    ''' Picks the stream URL and bitrate when a station is chosen, so a change takes effect on the
    ''' next selection.
    ''' </summary>
    Protected m_eQuality As EStationQuality = EStationQuality.Normal

    ''' <summary>
    ''' Holds settings.cfg and the Updates folder used by Autoupdate.
    ''' </summary>
    Protected m_strAppDataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RCPRO")
    Protected m_objRadioList As New RadioStationList
    ''' <summary>
    ''' The stations of the chosen section in the order of lstStations.
    ''' </summary>
    Protected m_lstSection As New List(Of RadioStation)
    ''' <summary>
    ''' Assigned in frmMain_Load; because it is WithEvents, that assignment attaches the status
    ''' handler below.
    ''' </summary>
    Protected WithEvents m_objPlayer As RCPlayer.RPlayer = Nothing
    Protected m_objWebRequests As WebRequests = Nothing
    Protected m_objPCInfo As PCInfo = Nothing

#End Region

#Region " - FUNCTIONS - "

    ''' <summary>
    ''' The level is clamped, e.g. 95 going up gives Min(100, 105) = 100 and 5 going down gives
    ''' Max(0, -5) = 0; the clamped level is sent to the player, shown and returned.
    ''' </summary>
    Public Function SetVolume(ByVal eVolumeDir As EVolumeDir) As Integer
        If eVolumeDir = frmMain.EVolumeDir.up Then
            m_intCurrVol = Math.Min(100, m_intCurrVol + m_intVolStep)
        Else
            m_intCurrVol = Math.Max(0, m_intCurrVol - m_intVolStep)
        End If
        m_objPlayer.Volume = m_intCurrVol
        lblVolLevel.Values.Text = "гр. " & m_intCurrVol.ToString
        Return m_intCurrVol
    End Function

    ''' <summary>
    ''' A new Registration is built on each call, and the result is True only for RegAppSuccess.
    ''' </summary>
    Public Function CheckRegValue() As Boolean
        Return New Registration(m_objWebRequests).CheckRegKey(m_strRegKey) = Registration.ERegApp.RegAppSuccess
    End Function

    ''' <summary>
    ''' The no-licence window; its Yes leads to the licence-key page and then asks for the activation key.
    ''' </summary>
    Public Sub ShowNoRegDlg()
        Dim frmDlg As New frmNoReg
        frmDlg.m_objFrmMain = Me
        If frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
            Dim objReg As New Registration(m_objWebRequests)
            ' FillInfo runs before serialising, so the escaped query text carries current machine
            ' data together with the install ID.
            m_objPCInfo.FillInfo()
            GoToLink(m_cstrLicKeyUrl & Uri.EscapeDataString(objReg.MakeWebText(m_objPCInfo.PCInfoSerialization(), m_strInstallID, "")), True)
            ' A cancelled or empty input ends the dialog with the key unchanged.
            Dim strKey As String = InputBox("Введите ключ активации:", My.Application.Info.Title)
            If Not String.IsNullOrEmpty(strKey) Then
                Dim eResult As Registration.ERegApp = objReg.MakeRegistration(strKey)
                If eResult = Registration.ERegApp.RegAppSuccess Then
                    m_strRegKey = strKey
                    MessageBox.Show("Программа успешно активирована!", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The failure is shown as the numeric ERegApp code.
                    MessageBox.Show("Ключ активации не принят (код " & CInt(eResult) & ").", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
    End Sub

    Public Sub GoToLink(ByVal strUrl As String, ByVal bOpenInBrowser As Boolean)
        Try
            ' Process.Start opens the URL with the system's default handler; any exception is
            ' swallowed, so a failure to open is silent.
            Process.Start(strUrl)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The catalogue. UIDs are fixed, because the favourites are kept by UID.
    ''' </summary>
    Protected Sub FillRadioList()
        ' The string overload appends, so each section's indices follow the order of these lines,
        ' e.g. POP gets 0, 1, 2; a repeated UID would return False and be skipped.
        With m_objRadioList
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000101", "Поп Хит", EStationSection.POP, "http://pophit.example/low", "http://pophit.example/normal", "http://pophit.example/high", "", True)
            ' These links carry the prefix that UpdateRadioStationLinks rewrites in frmMain_Shown.
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000102", "Радио 101 Поп", EStationSection.POP, "http://mms.online.ru/pop32", "http://mms.online.ru/pop64", "", "", True)
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000103", "Танцы FM", EStationSection.POP, "http://dancefm.example/low")
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000201", "Рок Волна", EStationSection.ROCK, "http://rockwave.example/low", "http://rockwave.example/normal", "http://rockwave.example/high", "", True)
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000202", "Классик Рок", EStationSection.ROCK, "http://classicrock.example/low")
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000301", "Наше Радио", EStationSection.NASHE, "http://nashe.example/low", "http://nashe.example/normal", "", "", True)
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000302", "Шансон", EStationSection.NASHE, "http://chanson.example/low")
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000401", "Транс", EStationSection.ELECTRO, "http://trance.example/low", "http://trance.example/normal", "http://trance.example/high", "", True)
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000402", "Хаус", EStationSection.ELECTRO, "http://house.example/low")
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000501", "Вести FM", EStationSection.NEWS, "http://vestifm.example/low", "http://vestifm.example/normal")
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000502", "Бизнес FM", EStationSection.NEWS, "http://businessfm.example/low")
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000601", "Джаз", EStationSection.WORLD, "http://jazz.example/low", "http://jazz.example/normal", "http://jazz.example/high", "", True)
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000602", "Блюз", EStationSection.WORLD, "http://blues.example/low")
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000701", "Классика", EStationSection.OTHER, "http://classic.example/low", "http://classic.example/normal")
            .AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000702", "Детское радио", EStationSection.OTHER, "http://kids.example/low", "", "", "", True)
        End With
    End Sub

    Protected Sub FillSectionList()
        ' Items are added in ascending enum value order; a member without DisplayNameAttribute
        ' gets an empty item, which still keeps the positions aligned.
        For Each eSection As EStationSection In System.Enum.GetValues(GetType(EStationSection))
            lstSections.Items.Add(m_objRadioList.GetEStationDisplayNameByValue(eSection))
        Next
    End Sub

    Protected Sub ShowSection()
        ' Items of lstSections follow EStationSection's values from 0 on.
        If lstSections.SelectedIndex > -1 Then
            ' m_lstSection is passed by reference and replaced with a fresh copy of the section,
            ' which GetSelectedStation then indexes.
            m_objRadioList.SetListCtrlSection(CType(lstSections.SelectedIndex, EStationSection), lstStations, m_lstSection)
            grpStations.ValuesSecondary.Heading = lstSections.SelectedItem.ToString
        End If
    End Sub

    ''' <summary>
    ''' Exactly one button ends up checked for Low, Normal or High; any other value, for example one
    ''' read from the file, leaves all three unchecked.
    ''' </summary>
    Protected Sub SetQuality(ByVal eQuality As EStationQuality)
        m_eQuality = eQuality
        btnQualityLow.Checked = (eQuality = EStationQuality.Low)
        btnQualityNormal.Checked = (eQuality = EStationQuality.Normal)
        btnQualityHigh.Checked = (eQuality = EStationQuality.High)
    End Sub

    Protected Function GetSelectedStation() As RadioStation
        ' The list box position is used as the position in m_lstSection; with nothing selected
        ' (-1), Nothing is returned.
        If lstStations.SelectedIndex > -1 And lstStations.SelectedIndex < m_lstSection.Count Then
            Return m_lstSection(lstStations.SelectedIndex)
        End If
        Return Nothing
    End Function

    Protected Function GetParameter(ByVal objConf As ConfigFile, ByVal strName As String, ByVal objDefault As Object) As Object
        Dim objValue As Object = Nothing
        objConf.Parameter(strName, objValue)
        ' When the file gives no value, the caller's default is returned instead.
        If objValue Is Nothing Then objValue = objDefault
        Return objValue
    End Function

    ''' <summary>
    ''' A missing or unreadable settings file leaves the defaults.
    ''' </summary>
    Protected Sub ReadSettings()
        Try
            ' Each value falls back to the field's current content; an exception partway through
            ' keeps the values already read and the defaults for the rest.
            Dim objConf As New ConfigFile(Path.Combine(m_strAppDataFolder, "settings.cfg"), ConfigFile.EActionType.ReadFile)
            m_intCurrVol = GetParameter(objConf, "Volume", m_intCurrVol)
            m_eQuality = GetParameter(objConf, "Quality", m_eQuality)
            m_strFavorites = GetParameter(objConf, "Favorites", "")
            m_strAdMsgID = GetParameter(objConf, "AdMsgID", "")
            m_strInstallID = GetParameter(objConf, "InstallID", "")
            m_strRegKey = GetParameter(objConf, "RegKey", "")
            objConf.CloseFile()
        Catch ex As Exception
        End Try
        ' Outside the Try, so a new ID is made even when the file is missing; it persists only
        ' once SaveSettings runs.
        If String.IsNullOrEmpty(m_strInstallID) Then m_strInstallID = Guid.NewGuid.ToString
    End Sub

    Protected Sub SaveSettings()
        Try
            Dim objConf As New ConfigFile(Path.Combine(m_strAppDataFolder, "settings.cfg"), ConfigFile.EActionType.SaveFile)
            objConf.Parameter("Volume", m_intCurrVol)
            ' Quality is stored as its Integer value, and favourites come from the live list at
            ' this moment.
            objConf.Parameter("Quality", CInt(m_eQuality))
            objConf.Parameter("Favorites", m_objRadioList.SaveFavoriteStations())
            objConf.Parameter("AdMsgID", m_strAdMsgID)
            objConf.Parameter("InstallID", m_strInstallID)
            objConf.Parameter("RegKey", m_strRegKey)
            objConf.CloseFile()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " - FORM EVENTS - "

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = My.Application.Info.Title
        ' Settings come first so that the install ID exists before WebRequests is created.
        ReadSettings()
        m_objPCInfo = New PCInfo()
        m_objWebRequests = New WebRequests(Me)
        m_objWebRequests.InstallID = m_strInstallID

        ' Favourites are resolved after the catalogue is filled, because UIDs not found in it are
        ' skipped.
        FillRadioList()
        m_objRadioList.LoadFavoriteStations(m_strFavorites)
        FillSectionList()
        SetQuality(m_eQuality)

        m_objPlayer = New RCPlayer.RPlayer(Me)
        m_objPlayer.LoadPlayer()
        ' Setting the folder once makes sure it exists and ends with its separator.
        m_objPlayer.Folder = m_objPlayer.Folder
        m_objPlayer.Volume = m_intCurrVol
        lblVolLevel.Values.Text = "гр. " & m_intCurrVol.ToString
        ' Setting the index raises SelectedIndexChanged, which shows the first section.
        lstSections.SelectedIndex = 0
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim objAutoupdate As New Autoupdate(Me, m_objWebRequests, Path.Combine(m_strAppDataFolder, "Updates"))
        ' When an update is due, the form closes at once, and FormClosing still saves the
        ' settings.
        If objAutoupdate.CheckAppVersion("", m_strInstallID) = Autoupdate.EAutoupdateResult.UpdateApp Then
            ' The program closes so that the updater can replace it.
            objAutoupdate.RunAutoupdateApp()
            Me.Close()
            Exit Sub
        End If

        Dim strRadioUrl As String = m_objWebRequests.GetRadioUrl().Trim
        ' An empty reply or the text "error" falls back to the HTTP prefix.
        If String.IsNullOrEmpty(strRadioUrl) Or strRadioUrl = "error" Then
            m_objRadioList.UpdateRadioStationLinks(E101Server.http)
        Else
            m_objRadioList.UpdateRadioStationLinks(E101Server.fromSite, strRadioUrl)
        End If

        If m_strAdMsgID <> My.Application.Info.Version.ToString Then
            Dim frmAdMsg As New frmAD
            frmAdMsg.m_objFrmMain = Me
            ' Shown without a modal loop, so the main window stays usable.
            frmAdMsg.Show()
        End If
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The player is released before saving; SaveSettings catches its own errors, so closing is
        ' never blocked by it.
        m_objPlayer.UnloadPlayer()
        SaveSettings()
    End Sub

#End Region

#Region " - CONTROLS EVENTS - "

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' Recording is stopped before playback, and the button is reset directly.
        m_objPlayer.StopRecord()
        m_objPlayer.StopPlay()
        btnRecord.Checked = False
        ' With nothing selected the same station can be chosen again.
        lstStations.ClearSelected()
    End Sub

    Private Sub btnVolDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolDown.Click
        SetVolume(EVolumeDir.down)
    End Sub

    Private Sub btnVolUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolUp.Click
        SetVolume(EVolumeDir.up)
    End Sub

    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        If m_objPlayer.IsRecording Then
            m_objPlayer.StopRecord()
        Else
            m_objPlayer.StartRecord()
        End If
        ' The button follows IsRecording instead of flipping, so a failed StartRecord leaves it
        ' unchecked.
        btnRecord.Checked = m_objPlayer.IsRecording
    End Sub

    Private Sub btnQualityLow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQualityLow.Click
        SetQuality(EStationQuality.Low)
    End Sub

    Private Sub btnQualityNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQualityNormal.Click
        SetQuality(EStationQuality.Normal)
    End Sub

    Private Sub btnQualityHigh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQualityHigh.Click
        SetQuality(EStationQuality.High)
    End Sub

    Private Sub btnTV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTV.Click
        Dim frmTVWin As New frmTV
        frmTVWin.m_objFrmMain = Me
        frmTVWin.Show()
        ' The main window is hidden, not closed; the TV window gets a reference to it through
        ' m_objFrmMain.
        Me.Hide()
    End Sub

    Private Sub cntAddFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntAddFavorite.Click
        Dim objRadio As RadioStation = GetSelectedStation()
        If objRadio IsNot Nothing Then
            ' The default bAddAsFirst puts the station at the top of the favourites; a station
            ' already there is ignored, and ShowSection then redraws the current section.
            m_objRadioList.AddStationToFavorites(objRadio)
            ShowSection()
        End If
    End Sub

    Private Sub cntDelFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntDelFavorite.Click
        Dim objRadio As RadioStation = GetSelectedStation()
        If objRadio IsNot Nothing Then
            ' Removal works by UID, so choosing the station from any section removes its favourite
            ' entry too.
            m_objRadioList.DeleteStationFromFavorites(objRadio)
            ShowSection()
        End If
    End Sub

#End Region

#Region " - LIST CONTROLS EVENTS - "

    Private Sub lstSections_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSections.SelectedIndexChanged
        ShowSection()
    End Sub

    Private Sub lstStations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStations.SelectedIndexChanged
        ' Clearing the selection sets the index to -1, which yields Nothing here, so no playback
        ' starts.
        Dim objRadio As RadioStation = GetSelectedStation()
        If objRadio IsNot Nothing Then
            btnRecord.Checked = False
            ' Any recording is stopped before switching to the new stream.
            m_objPlayer.StopRecord()
            m_objPlayer.StartPlay(objRadio.GetQualityStationUrl(m_eQuality), objRadio.StationName, objRadio.GetStationBitrate(m_eQuality), objRadio.ShowSongInfo)
        End If
    End Sub

#End Region

#Region " - PLAYER EVENTS - "

    ''' <summary>
    ''' The player may raise its events from another thread; they are shown on the window's thread.
    ''' </summary>
    Private Sub m_objPlayer_RCPlayerStatusUpdated(ByVal sender As Object, ByVal e As RCPlayer.RCPlayerEventArgs) Handles m_objPlayer.RCPlayerStatusUpdated
        If Me.InvokeRequired Then
            ' The same handler is queued on the window's thread and this call returns without
            ' waiting.
            Me.BeginInvoke(New RCPlayer.RPlayer.RCPlayerEventHandler(AddressOf m_objPlayer_RCPlayerStatusUpdated), sender, e)
            Exit Sub
        End If

        Dim strStatus As String = m_objPlayer.StatusMsg
        ' While buffering, e.Message holds the percentage, e.g. "Буферизация... 40 %".
        If e.Status = RCPlayer.EPlayerStatus.StationBuffering Then strStatus = "Буферизация... " & e.Message & " %"
        lblPlayerStatus.Values.Text = strStatus

        ' PlayerStop comes while the channel is still open.
        If e.Status = RCPlayer.EPlayerStatus.PlayerStop Or Not m_objPlayer.IsPlaying Then
            lblSongInfo.Values.Text = ""
            lblSongInfo.Values.ExtraText = ""
        ElseIf Not String.IsNullOrEmpty(m_objPlayer.RadioStation) Then
            lblSongInfo.Values.Text = m_objPlayer.RadioStation
            If Not String.IsNullOrEmpty(m_objPlayer.SongName) Then lblSongInfo.Values.Text &= " - " & m_objPlayer.SongName
            lblSongInfo.Values.ExtraText = m_objPlayer.SongBitrate.ToString & " Кбит/с"
        End If
    End Sub

#End Region

End Class
