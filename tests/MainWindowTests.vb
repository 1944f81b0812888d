Imports RCPRO

''' <summary>
''' Start, the catalogue by section, favourites and the settings kept across restarts.
''' </summary>
Public Class MainWindowTests
    Inherits WindowTests

    ''' <summary>
    ''' Each window gets the main form as m_objFrmMain before Show; DoEvents lets the show be
    ''' processed before visibility and icon are checked.
    ''' </summary>
    <Fact>
    Public Sub TheWindowsOfTheProgramOpen()
        Dim frmStart As TestMain = StartMain()
        Assert.True(frmStart.Visible)
        Assert.Equal("RCPRO", frmStart.Text)

        Dim frmTVWin As New frmTV With {.m_objFrmMain = frmStart}
        Dim frmNoRegWin As New frmNoReg With {.m_objFrmMain = frmStart}
        Dim frmUpdateWin As New frmUpdate With {.m_objFrmMain = frmStart}
        Dim frmADWin As New frmAD With {.m_objFrmMain = frmStart}
        For Each frmOpen As Form In New Form() {frmTVWin, frmNoRegWin, frmUpdateWin, frmADWin}
            frmOpen.Show()
            Application.DoEvents()
            Assert.True(frmOpen.Visible)
            Assert.NotNull(frmOpen.Icon)
        Next
    End Sub

    <Fact>
    Public Sub SectionsListTheirStationsInOrder()
        Dim frmStart As TestMain = StartMain()
        ' Nine sections: the first lists every station (15 in all) and the last the favourites,
        ' which start empty.
        Assert.Equal({"Все разделы", "Поп", "Рок", "Наше", "Электро", "Новости", "Мировое", "Другое", "Избранное"},
                     frmStart.lstSections.Items.Cast(Of Object).Select(Function(o) o.ToString))
        Assert.Equal(15, frmStart.lstStations.Items.Count)

        ' SelectedIndex takes the EStationSection value directly, so the enum's numbers must match
        ' the order of lstSections.
        frmStart.lstSections.SelectedIndex = EStationSection.POP
        Assert.Equal({"Поп Хит", "Радио 101 Поп", "Танцы FM"}, frmStart.lstStations.Items.Cast(Of Object).Select(Function(o) o.ToString))
        ' The station group's secondary heading names the chosen section.
        Assert.Equal("Поп", frmStart.grpStations.ValuesSecondary.Heading)
        frmStart.lstSections.SelectedIndex = EStationSection.OTHER
        Assert.Equal({"Классика", "Детское радио"}, frmStart.lstStations.Items.Cast(Of Object).Select(Function(o) o.ToString))
        frmStart.lstSections.SelectedIndex = EStationSection.FAVORITES
        Assert.Equal(0, frmStart.lstStations.Items.Count)
    End Sub

    <Fact>
    Public Sub FavouritesAndSettingsAreKeptAcrossRestarts()
        ' Each later StartMain(True) starts a new main form that must read what the closed one
        ' saved.
        Dim frmStart As TestMain = StartMain()
        ' Reading settings that are not there yet makes no file.
        Assert.False(File.Exists(Path.Combine(m_strAppData, "settings.cfg")))
        ' The install ID is made once and kept, so it must come back unchanged after the restart.
        Dim strInstallID As String = frmStart.m_strInstallID
        Assert.False(String.IsNullOrEmpty(strInstallID))
        frmStart.lstSections.SelectedIndex = EStationSection.NEWS
        ' Index 1 of News and index 0 of Rock become the two favourites; one volume step takes 50
        ' to 60.
        frmStart.lstStations.SelectedIndex = 1
        frmStart.cntAddFavorite.PerformClick()
        frmStart.lstSections.SelectedIndex = EStationSection.ROCK
        frmStart.lstStations.SelectedIndex = 0
        frmStart.cntAddFavorite.PerformClick()
        frmStart.btnVolUp.PerformClick()
        frmStart.btnQualityHigh.PerformClick()
        frmStart.lstSections.SelectedIndex = EStationSection.FAVORITES
        ' The last one added comes first.
        Assert.Equal({"Рок Волна", "Бизнес FM"}, frmStart.lstStations.Items.Cast(Of Object).Select(Function(o) o.ToString))
        frmStart.Close()

        frmStart = StartMain(True)
        Assert.Equal(60, frmStart.m_intCurrVol)
        ' The saved volume must reach the player too, not only the form's field.
        Assert.Equal(60, frmStart.Player.Volume)
        Assert.Equal(strInstallID, frmStart.m_strInstallID)
        Assert.True(frmStart.btnQualityHigh.Checked)
        Assert.False(frmStart.btnQualityNormal.Checked)
        frmStart.lstSections.SelectedIndex = EStationSection.FAVORITES
        Assert.Equal({"Рок Волна", "Бизнес FM"}, frmStart.lstStations.Items.Cast(Of Object).Select(Function(o) o.ToString))
        ' Removing the first favourite, the last one added, leaves the other.
        frmStart.lstStations.SelectedIndex = 0
        frmStart.cntDelFavorite.PerformClick()
        Assert.Equal({"Бизнес FM"}, frmStart.lstStations.Items.Cast(Of Object).Select(Function(o) o.ToString))
        frmStart.Close()

        ' A third start shows that the removal was saved as well.
        frmStart = StartMain(True)
        frmStart.lstSections.SelectedIndex = EStationSection.FAVORITES
        Assert.Equal({"Бизнес FM"}, frmStart.lstStations.Items.Cast(Of Object).Select(Function(o) o.ToString))
    End Sub

    <Fact>
    Public Sub AStationAddedAfterALookupLeavesTheCatalogueAsItWas()
        ' After a lookup, a later add must keep the first station findable under its name, with
        ' both stations counted.
        Dim objList As New RadioStationList
        Dim guidFirst As New Guid("6f1d3a52-0b1e-4c11-9a01-000000000901")
        objList.AddRadioStation(guidFirst.ToString, "Первая", EStationSection.POP, "http://first.example/low")
        objList.GetRadioStation(guidFirst)
        objList.AddRadioStation("6f1d3a52-0b1e-4c11-9a01-000000000902", "Вторая", EStationSection.ROCK, "http://second.example/low")
        Assert.Equal("Первая", objList.GetRadioStation(guidFirst).StationName)
        Assert.Equal(2, objList.RadioStationCount)
        ' The last section is found by its name too.
        Assert.Equal(EStationSection.FAVORITES, objList.GetEStationValueByName("FAVORITES"))
    End Sub

    <Fact>
    Public Sub AnUnreadableSettingsFileStartsFromDefaults()
        ' A settings file that cannot be parsed must still give volume 50 and normal quality,
        ' without stopping the start.
        Directory.CreateDirectory(m_strAppData)
        File.WriteAllText(Path.Combine(m_strAppData, "settings.cfg"), "not a settings file")
        Dim frmStart As TestMain = StartMain(True)
        Assert.True(frmStart.Visible)
        Assert.Equal(50, frmStart.m_intCurrVol)
        Assert.True(frmStart.btnQualityNormal.Checked)
        ' The settings of this run are still saved.
        frmStart.btnVolDown.PerformClick()
        frmStart.Close()
        Assert.Equal(40, StartMain(True).m_intCurrVol)
    End Sub
End Class
