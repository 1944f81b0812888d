' Shows a window that plays Internet TV channels through an embedded Windows Media Player control,
' with a channel list, volume buttons, a stay-on-top toggle and a live status line. On load, the
' volume comes from the main form and FillTVList builds m_lstTVItems, which FillStationList then
' copies into the list box in the same order. Picking a list row looks up the item at the same
' index, plays its URL if the main form's CheckRegValue passes, and starts a 100 ms timer that
' keeps calling StatusInfo. m_objFrmMain must be set before the form loads, because loading,
' volume changes, channel selection and closing all use it.
Imports WMPLib.WMPPlayState

Public Class frmTV

#Region " - VARIABLES - "

    ''' <summary>
    ''' Owning main form. It supplies the starting volume, computes volume steps, gates playback
    ''' through CheckRegValue, and is shown again when this form closes.
    ''' </summary>
    Public m_objFrmMain As frmMain = Nothing
    ''' <summary>
    ''' Channel entries, in the same order as the rows of lstChannels, so a list index also indexes
    ''' this list. Sorting or inserting rows in only one of the two would make a selection play the
    ''' wrong channel.
    ''' </summary>
    Protected m_lstTVItems As New List(Of ListTvItem)

#End Region

#Region " - FUNCTIONS - "

    ''' <summary>
    ''' The main form works out the new level for the given direction. The player volume is set to
    ''' that result, and the label is then read back from the player so it shows the value actually
    ''' applied.
    ''' </summary>
    Private Sub SetVolume(ByVal eVolumeDir As frmMain.EVolumeDir)
        TvPlayer.settings.volume = m_objFrmMain.SetVolume(eVolumeDir)
        lblVolLevel.Text = "гр. " & TvPlayer.settings.volume.ToString
    End Sub

    ''' <summary>
    ''' Turns the player's current play state into a status line. It is called on every timer tick,
    ''' so it runs about ten times a second while a channel is active.
    ''' </summary>
    Public Sub StatusInfo()

        ' Any state without a case below, such as paused or media ended, leaves this placeholder
        ' text.
        lblPlayerStatus.Text = "---"
        Select Case TvPlayer.playState

            Case wmppsPlaying
                ' bitRate is in bits per second, so dividing by 1000 gives kilobits. CInt rounds
                ' to even on a tie, so 128500 shows as 128 and 129500 as 130.
                lblPlayerStatus.Text = "воспроизведение " & CInt(TvPlayer.network.bitRate / 1000) & " Кбит/с"

            Case wmppsBuffering
                lblPlayerStatus.Text = "загрузка данных " & TvPlayer.network.bufferingProgress & " %"

            ' Ready after a play request means nothing started. isOnline separates a channel that
            ' did not answer from a machine with no network connection.
            Case wmppsReady
                If TvPlayer.isOnline Then
                    lblPlayerStatus.Text = "нет ответа от телеканала"
                Else
                    lblPlayerStatus.Text = "проверьте настройки сети"
                End If
            Case wmppsStopped
                lblPlayerStatus.Text = "остановлено"
            Case wmppsTransitioning
                lblPlayerStatus.Text = "подключение к телеканалу"
            Case wmppsReconnecting
                lblPlayerStatus.Text = "восстановление связи"
        End Select

    End Sub

    ''' <summary>
    ''' The order of these calls sets the order of the channel list and so the index mapping. Each
    ''' call pairs a display name with the id placed in the stream URL.
    ''' </summary>
    Protected Sub FillTVList()

        AddItemToList("РОССИЯ 24", "vesti")
        AddItemToList("РОССИЯ 24 (низкое качество)", "vesti_low")
        AddItemToList("ТЕЛЕКАНАЛ МИР", "mir")
        AddItemToList("ТЕЛЕКАНАЛ МИР (низкое качество)", "mir_low")
        AddItemToList("РТР ПЛАНЕТА", "rtrplaneta")
        AddItemToList("РТР ПЛАНЕТА (среднее качество)", "rtrplaneta_med")
        AddItemToList("РТР ПЛАНЕТА (низкое качество)", "rtrplaneta_low")
        AddItemToList("EUROSPORT НОВОСТИ", "eurosport")
        AddItemToList("ТЕЛЕКАНАЛ ЖБК СПАРТАК ВИДНОЕ", "tvspartakvidnoe")
        AddItemToList("ТЕЛЕКАНАЛ ФК ЛОКОМОТИВ", "tvlokomotiv")
        AddItemToList("ТЕЛЕКАНАЛ ФК РУБИН", "tvrubinkazan")
        AddItemToList("ТЕЛЕКАНАЛ МФК ДИНАМО-ЯМАЛ", "tvdinamomfk")
        AddItemToList("ТЕЛЕКАНАЛ STV-СПОРТ", "stvsport")
        AddItemToList("ТЕЛЕКАНАЛ RTVI +", "rtvitv_plus")
        AddItemToList("БЕЛАРУСЬ-ТВ", "belarus")
        AddItemToList("ПЕРВЫЙ ИГРОВОЙ ТЕЛЕКАНАЛ", "gametv")
        AddItemToList("ПЕРВЫЙ БИЗНЕС КАНАЛ", "1bis")
        AddItemToList("ТЕЛЕКАНАЛ РБК", "rbctv")
        AddItemToList("ВНЕДОРОЖНОЕ ИНТЕРНЕТ-ТЕЛЕВИДЕНИЕ", "tvvnedorozhnoe")
        AddItemToList("ТЕЛЕКАНАЛ УЛЫБКА РЕБЁНКА", "ulibkatv")
        AddItemToList("ТЕЛЕКАНАЛ ЮУрГУ ТВ", "uyrgytv")
        AddItemToList("ТЕЛЕКАНАЛ ЮГРА", "ugra")
        AddItemToList("ТЕЛЕКАНАЛ МЧС-112", "tvmchs112")
        AddItemToList("ТЕЛЕКАНАЛ InCINEMA", "tvincinematv")
        AddItemToList("ТЕЛЕКАНАЛ КИНОФЕСТИВАЛЕЙ", "kinofestivaltv")
        AddItemToList("ТЕЛЕКАНАЛ ДОККИНО", "tvdockino")
        AddItemToList("ТЕЛЕКАНАЛ ТЕАТРА ЮНОШЕСКОГО ТВОРЧЕСТВА", "tvtutspb")
        AddItemToList("ТЕЛЕКАНАЛ МАЛОГО ТЕАТРА", "tvamalijteatr")
        AddItemToList("ТЕЛЕКАНАЛ ИСКУССТВО ТВ", "tviskusstvo")
        AddItemToList("ТЕЛЕКАНАЛ WINDTV (высокое качество)", "windtv_hi")
        AddItemToList("ТЕЛЕКАНАЛ WINDTV (низкое качество)", "windtv_low")
        AddItemToList("ТЕЛЕКАНАЛ МФ ВИНДСЕРФИНГА", "serfingtv")
        AddItemToList("5 КАНАЛ ЛАТВИЯ", "5tvlatvia")
        AddItemToList("МОРСКОЙ ТЕЛЕКАНАЛ", "morskoitv")
        AddItemToList("ТЕЛЕКАНАЛ ПРОМО ТВ", "promotv")
        AddItemToList("МУЗКАНАЛ ДИСКО ТВ", "disco80")
        AddItemToList("ТЕЛЕКАНАЛ TVISIA", "tvisia")
        AddItemToList("1-й БАЛТИЙСКИЙ МУЗКАНАЛ", "1baltiisky")
        AddItemToList("МУЗКАНАЛ КОРБИНАТВ", "corbinamuztv")
        AddItemToList("МУЗКАНАЛ ICQTV", "icqtv")
        AddItemToList("МУЗКАНАЛ WIMTV 1", "wimtv1")
        AddItemToList("ТЕЛЕКАНАЛ STV-МУЗЫКА", "stvmusic")
        AddItemToList("КАНАЛ КОНЦЕПЦИЯ (Твой Строй ТВ)", "tvstroi_contcept")
        AddItemToList("КАНАЛ РУССКИЙ КРЕСТ (Твой Строй ТВ)", "tvstroi_ruskrest")
        AddItemToList("КАНАЛ ТЕЛЕПЕРЕДАЧИ (Твой Строй ТВ)", "tvstroi_teleperedachi")
        AddItemToList("КАНАЛ НАУЧНЫЙ (Твой Строй ТВ)", "tvstroi_nauchny")
        AddItemToList("КАНАЛ ЗДОРОВЬЕ (Твой Строй ТВ)", "tvstroi_zdorov")
        AddItemToList("КАНАЛ ДОКУМЕНТАЛЬНЫЙ (Твой Строй ТВ)", "tvstroi_document")
        AddItemToList("КАНАЛ ТЕМАТИЧЕСКИЙ (Твой Строй ТВ)", "tvstroi_tematichesky")
        AddItemToList("КАНАЛ ХУДОЖЕСТВЕННЫЙ (Твой Строй ТВ)", "tvstroi_hudozh")
        AddItemToList("КАНАЛ МУЗЫКАЛЬНЫЙ (Твой Строй ТВ)", "tvstroi_muz")
        AddItemToList("КАНАЛ АНИМАЦИОННЫЙ (Твой Строй ТВ)", "tvstroi_anim")
        AddItemToList("КАНАЛ НОВОСТИ (Твой Строй ТВ)", "tvstroi_news")
        AddItemToList("КАНАЛ АНОНСЫ (Твой Строй ТВ)", "tvstroi_anons")
        AddItemToList("ТУРИСТИЧЕСКИЙ КАНАЛ DISCOVER GREECE", "discovergreece")
        AddItemToList("ТУРИСТИЧЕСКИЙ КАНАЛ ЩВЕЙЦАРИЯ", "tvswetshariatur")
        AddItemToList("ТУРИСТИЧЕСКИЙ КАНАЛ ИЗРАИЛЬ", "tvisraeltur")
        AddItemToList("ТЕЛЕКАНАЛ ЖИВОЕ ТВ", "zhivoetv")
        AddItemToList("WEBMIR TV (Новости Канады и Америки за неделю)", "webmirtv")
        AddItemToList("ТЕЛЕКАНАЛ 4П ТОМСК", "4ptomsk")
        AddItemToList("ТЕЛЕКАНАЛ ТВ2 ТОМСК", "tv2tomsk")
        AddItemToList("ТЕЛЕКАНАЛ OETV", "oetvlv")
        AddItemToList("ТЕЛЕКАНАЛ ССTV", "cctv_ch")
        AddItemToList("ТЕЛЕКАНАЛ MAKSTV", "makstv")
        AddItemToList("ТРК АССАМБЛЕЯ ТВ", "tvasambleya")
        AddItemToList("ТЕЛЕКАНАЛ ФОНДА РУССКИЙ МИР", "tvfondrusmir")
        AddItemToList("ТЕЛЕКАНАЛ ЗОЛОТОЙ ВЕК", "zolotoivektv")
        AddItemToList("ТЕЛЕКАНАЛ ГАУРАНГА", "gayrangatv")
        AddItemToList("ТЕЛЕКАНАЛ VITA TV", "vitatvonline")
        AddItemToList("ТЕЛЕКАНАЛ ТВЕРСКОЙ ОБЛАСТИ", "tvtver")
        AddItemToList("ТЕЛЕКАНАЛ ПЕНЗСКОЙ ОБЛАСТИ", "tvpenza")
        AddItemToList("ТЕЛЕКАНАЛ ВОЛГОГРАДСКОЙ ОБЛАСТИ", "tvvolgograd")
        AddItemToList("ТЕЛЕКАНАЛ ВОЛОГОДСКОЙ ОБЛАСТИ", "tvvologda")
        AddItemToList("ТЕЛЕКАНАЛ ТУЛЬСКОЙ ОБЛАСТИ", "tvtula")
        AddItemToList("ТЕЛЕКАНАЛ КАЛИНИНГРАДСКОЙ ОБЛАСТИ", "tvkaliningrad")
        AddItemToList("ТЕЛЕКАНАЛ РЕСПУБЛИКИ ТАТАРСТАН", "tvtatarstan")
        AddItemToList("ТЕЛЕКАНАЛ ТАМБОВСКОЙ ОБЛАСТИ", "tvtambov")
        AddItemToList("ТЕЛЕКАНАЛ ЯРОСЛАВСКОЙ ОБЛАСТИ", "tvyaroslavskaya")
        AddItemToList("ТЕЛЕКАНАЛ РЕСПУБЛИКИ САХА", "tvsaha")
        AddItemToList("ТЕЛЕКАНАЛ РЕСПУБЛИКИ БАШКОРТОСТАН", "tvbaskortostan")
        AddItemToList("ТЕЛЕКАНАЛ КОРОЛЁВ ТВ", "korolevtv")
        AddItemToList("ТЕЛЕКАНАЛ ЗАРУБЕЖНЫЕ ВЛАДЕНИЯ", "tvzarubezvlad")
        AddItemToList("АРХИТЕКТУРНОЕ ИНТЕРВИДЕНИЕ", "tvarhitv")
        AddItemToList("ВИДЕО-ЖУРНАЛ ГОРОД", "tvzurnalgorod")
        AddItemToList("ТЕЛЕКАНАЛ КА «ЖИВАЯ КОЛЛЕКЦИЯ»", "tvkazhivkollektsiya")
        AddItemToList("ТЕЛЕКАНАЛ НЕДВИЖИМОСТИ", "tvnedvizhimost")
        AddItemToList("ТЕЛЕКАНАЛ ОВ «ATE»", "tvovate")
        AddItemToList("ТЕЛЕКАНАЛ ПРЯМЫХ ТРАНСЛЯЦИЙ МГУ", "mgutv")
        AddItemToList("ТЕЛЕКАНАЛ ЭВОЛЮЦИЯ ТВ (высокое качество)", "evolutiontv_hi")
        AddItemToList("ТЕЛЕКАНАЛ ЭВОЛЮЦИЯ ТВ (низкое качество)", "evolutiontv_low")
        AddItemToList("ТЕЛЕКАНАЛ LIFE TV", "lifetv")
        AddItemToList("ТЕЛЕКАНАЛ ТБН", "tbntv")
        AddItemToList("ТЕЛЕКАНАЛ РОДНОЙ", "rodnoytv")
        AddItemToList("ТЕЛЕКАНАЛ РАДОНЕЖ ТВ", "tvradonezh")
        AddItemToList("ТЕЛЕКАНАЛ К+", "tvkplus")
        AddItemToList("ТЕЛЕКАНАЛ РЖД", "tvrzd")
        AddItemToList("МУЗКАНАЛ O2TB (flash формат)", "fl_muzo2tv")
        AddItemToList("ТЕЛЕКАНАЛ СОЮЗ (flash формат)", "fl_souztv")
        AddItemToList("ТЕЛЕКАНАЛ ЮНОСТЬ.RU (flash формат)", "fl_unostrutv")
        AddItemToList("ТЕЛЕКАНАЛ ЙОГА ТВ (flash формат)", "fl_jogatv")
        AddItemToList("ТЕЛЕКАНАЛ ШАНСОН ТВ (flash формат)", "fl_shansontv")
        AddItemToList("ТЕЛЕКАНАЛ ГТРК ВЯТКА (flash формат)", "fl_gtrkvyatka")
        AddItemToList("ТЕЛЕКАНАЛ ТЕЛЕВИД (flash формат)", "fl_televid")
        AddItemToList("ТЕЛЕКАНАЛ СЕВЕР ТВ (flash формат)", "fl_severtv")
        AddItemToList("ТЕЛЕКАНАЛ ТОРИ ЮТТ ТВ (flash формат)", "fl_toryutttv")
        AddItemToList("ТЕЛЕКАНАЛ ДТС ПЯТЬ С ПЛЮСОМ (flash формат)", "fl_dts5plus")
        AddItemToList("ТЕЛЕКАНАЛ Губка Боб (flash формат)", "fl_gubkabob")
        AddItemToList("ТЕЛЕКАНАЛ Back to USSR (flash формат)", "fl_backussr")
        AddItemToList("ТЕЛЕКАНАЛ Симпсоны (flash формат)", "fl_simpsonstv")
        AddItemToList("ТЕЛЕКАНАЛ Мульфильмы (flash формат)", "fl_multstv")
        AddItemToList("ТЕЛЕКАНАЛ KATO TV Мультфильмы (flash формат)", "fl_katomults")
        AddItemToList("ТЕЛЕКАНАЛ Смешарики (flash формат)", "fl_smesharikitv")
        AddItemToList("ТЕЛЕКАНАЛ GOWAIS HOMETV (flash формат)", "fl_gowaishometv")
        AddItemToList("ТЕЛЕКАНАЛ Тайны космоса (flash формат)", "fl_tainicismosa")
        AddItemToList("ТЕЛЕКАНАЛ J1TV (flash формат)", "fl_j1tv")
        AddItemToList("ТЕЛЕКАНАЛ Disco 80x (flash формат)", "fl_disco80")
        AddItemToList("ТЕЛЕКАНАЛ Ну, погоди! (flash формат)", "fl_nupogoditv")
        AddItemToList("ТЕЛЕКАНАЛ Русский Рок и Металл (flash формат)", "fl_rusrocktv")
        AddItemToList("ТЕЛЕКАНАЛ STAR TV (Украина)", "ukr_startv")
        AddItemToList("5-й КАНАЛ (Украина)", "ukr_5tv")
        AddItemToList("24-й КАНАЛ (Украина)", "ukr_24tv")
        AddItemToList("ПЕРВЫЙ АВТОМОБИЛЬНЫЙ (Украина)", "ukr_avtotv")
        AddItemToList("ТЕЛЕКАНАЛ НОВИН 24 (Украина)", "ukr_novosti24")
        AddItemToList("ТЕЛЕКАНАЛ УТР (Украина)", "ukr_utr")
        AddItemToList("ТЕЛЕКАНАЛ UBR (Укараина)", "ukr_ubrtv")
        AddItemToList("ТЕЛЕКАНАЛ ГЛАС (Укараина)", "ukr_glas")

    End Sub

    ''' <summary>
    ''' Each URL is built once, when the list is filled, not each time the channel is played. So the
    ''' sid value stays the same for a channel for the life of this form.
    ''' </summary>
    Protected Sub AddItemToList(ByVal strTvName As String, ByVal strUrl As String)

        Dim tvItem As New ListTvItem
        tvItem.m_strTvName = strTvName
        ' Rnd returns a value in [0, 1), so 10000 * Rnd() + 1 lies in [1, 10001) and Int gives a
        ' whole number from 1 to 10000. For example, Rnd = 0.25 gives sid=2501.
        tvItem.m_strUrl = "http://tv.example/tv/gettv.php?id=" & strUrl & "&sid=" & Int(10000 * Rnd() + 1)
        m_lstTVItems.Add(tvItem)

    End Sub

    ''' <summary>
    ''' Adds only the names to the list box, walking m_lstTVItems in order so that row n matches
    ''' item n.
    ''' </summary>
    Protected Sub FillStationList()

        For Each itmCurrent As ListTvItem In m_lstTVItems
            lstChannels.Items.Add(itmCurrent.m_strTvName)
        Next
    End Sub

#End Region

#Region " - FORM EVENTS - "

    ''' <summary>
    ''' Returning to the main form happens here rather than in FormClosing, so it only happens once
    ''' the close has gone through.
    ''' </summary>
    Private Sub frmTV_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        m_objFrmMain.Show()
    End Sub

    Private Sub frmTV_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' The volume must be applied before any channel plays. The two fill calls must run in this
    ''' order, because FillStationList reads the list that FillTVList builds.
    ''' </summary>
    Private Sub frmTV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Text = My.Application.Info.Title
        TvPlayer.settings.volume = m_objFrmMain.m_intCurrVol
        lblVolLevel.Text = "гр. " & TvPlayer.settings.volume.ToString
        FillTVList()
        FillStationList()

    End Sub

    ''' <summary>
    ''' When the form becomes visible it is also activated, so it takes focus instead of opening
    ''' behind another window.
    ''' </summary>
    Private Sub frmTV_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then Me.Activate()
    End Sub

#End Region

#Region " - CONTROLS EVENTS - "

    ''' <summary>
    ''' Stopping and then playing the same URL makes the player open the stream again from scratch.
    ''' </summary>
    Private Sub btnTvRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTvRefresh.Click
        TvPlayer.Ctlcontrols.stop()
        TvPlayer.Ctlcontrols.play()
    End Sub

    ''' <summary>
    ''' Calls stop, not pause. Playback resumes through the refresh button or by picking a channel
    ''' again.
    ''' </summary>
    Private Sub btnTvPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTvPause.Click
        TvPlayer.Ctlcontrols.stop()
    End Sub

    Private Sub btnTvVolDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTvVolDown.Click
        SetVolume(frmMain.EVolumeDir.down)
    End Sub

    Private Sub btnTvVolUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTvVolUp.Click
        SetVolume(frmMain.EVolumeDir.up)
    End Sub

    ''' <summary>
    ''' The button's checked state decides whether the panel is shown. Focus moves to the list so
    ''' arrow keys can change the row at once, and each change plays the new channel through
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub btnTvShowChLst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTvShowChLst.Click
        If btnTvShowChLst.Checked Then
            Me.pnl_ChannelsList.Visible = True
            lstChannels.Focus()
        Else
            Me.pnl_ChannelsList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles stay-on-top. While on top, the form also leaves the taskbar and loses its minimize
    ''' box, and the arrow style on the button shows which mode is active.
    ''' </summary>
    Private Sub btnTopMost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopMost.Click
        If Not Me.TopMost Then
            Me.TopMost = True
            Me.ShowInTaskbar = False
            Me.MinimizeBox = False
            btnTopMost.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowDown
        Else
            Me.TopMost = False
            Me.ShowInTaskbar = True
            Me.MinimizeBox = True
            btnTopMost.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowUp
        End If
    End Sub

#End Region

#Region " - LIST CONTROLS EVENTS - "

    ''' <summary>
    ''' SelectedIndex is -1 when no row is selected, so nothing happens then. Playback is stopped
    ''' before the check, so a failed check also leaves the player stopped.
    ''' </summary>
    Private Sub lstChannels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstChannels.SelectedIndexChanged

        Dim strUrl As String = ""
        If lstChannels.SelectedIndex > -1 Then
            TvPlayer.Ctlcontrols.stop()
            ' If CheckRegValue fails, this form is closed, which brings FormClosed and the main
            ' form's Show into play. Then ShowNoRegDlg is called on the main form.
            If m_objFrmMain.CheckRegValue Then
                ' The same SelectedIndex reads both the URL and the title, which relies on the
                ' list box and m_lstTVItems keeping matching order.
                strUrl = m_lstTVItems.Item(lstChannels.SelectedIndex).m_strUrl
                TvPlayer.URL = strUrl
                TvPlayer.Ctlcontrols.play()
                Me.Text = m_lstTVItems.Item(lstChannels.SelectedIndex).m_strTvName & " :: " & My.Application.Info.Title
                ' The timer is set to 100 ms and started again on every channel change. Nothing in
                ' this file stops it, so status updates continue after the first selection.
                tmrTvPlayerStatus.Interval = 100
                tmrTvPlayerStatus.Start()
            Else
                Me.Close()
                m_objFrmMain.ShowNoRegDlg()
            End If
        End If
    End Sub

#End Region

#Region " - TIMER EVENTS - "

    ''' <summary>
    ''' Each tick just refreshes the status label from the player's current state.
    ''' </summary>
    Private Sub tmrTvPlayerStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTvPlayerStatus.Tick
        StatusInfo()
    End Sub


#End Region

End Class
