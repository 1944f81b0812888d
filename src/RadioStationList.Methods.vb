' Keeps radio stations in a main dictionary keyed by Guid and a separate favorites dictionary, and
' hands them out per section as Index-ordered lists for a Krypton list box. Add, delete and update
' pick their dictionary from the m_bUseDicFavorites flag. Only AddStationToFavorites and
' DeleteStationFromFavorites set that flag, and only around their call. Each section's Index
' values stay contiguous because the section is reread through GetSection. Several methods pass
' results through the shared fields m_tmpRadioStation and m_dicTmpCurrent, so GetRadioStation and
' GetSection have side effects that callers rely on.
Imports System.Collections.Generic

Partial Public Class RadioStationList
    ''' <summary>
    ''' When True, AddRadioStation and DeleteRadiostation work on the favorites dictionary and treat
    ''' the station as section FAVORITES; the favorites wrappers set it and reset it to False
    ''' afterwards.
    ''' </summary>
    Protected m_bUseDicFavorites As Boolean = False
    ''' <summary>
    ''' Shared scratch station: GetRadioStation stores its lookup here (Nothing on a miss), and
    ''' UpdateRadioStation and GetSection read this field right after that call instead of using the
    ''' return value.
    ''' </summary>
    Protected m_tmpRadioStation As New RadioStation
    ''' <summary>
    ''' Prefix that UpdateRadioStationLinks searches for in stream URLs; it is overwritten with the
    ''' prefix just written, so the next call finds the rewritten links.
    ''' </summary>
    Protected m_strRadio101PrefixOriginal As String = "http://mms.online.ru/"

    Sub New()
        m_dicRadioStations = New Dictionary(Of Guid, RadioStation)

        m_dicStationFavorites = New Dictionary(Of Guid, RadioStation)

        ' GetNames and GetValues list the members in the same order, so an index into one array
        ' names the same member in the other; the enum helpers below depend on that.
        m_arrESectionNames = System.Enum.GetNames(GetType(EStationSection))
        m_arrESectionValues = System.Enum.GetValues(GetType(EStationSection))
    End Sub


    'Get Station Information methods
    Public Sub LoadFavoriteStations(ByRef strStationFavorites As String)
        ' Stations must already be in the main dictionary, because each saved Guid is looked up
        ' there and only the ones found are added. They are appended (bAddAsFirst False), so the
        ' saved order is kept. Empty pieces, such as after a trailing separator, are skipped. Text
        ' that is not a valid Guid makes the Guid constructor throw a FormatException.
        If Not String.IsNullOrEmpty(strStationFavorites) Then
            Dim strValues() As String = strStationFavorites.Split(m_chStationSeparator)
            For Each strUID As String In strValues
                If Not String.IsNullOrEmpty(strUID) Then
                    m_tmpRadioStation = GetRadioStation(New Guid(strUID))
                    If Not m_tmpRadioStation Is Nothing Then
                        AddStationToFavorites(m_tmpRadioStation, False)
                    End If
                End If
            Next
        End If
    End Sub
    Public Function SaveFavoriteStations() As String
        m_strTemp = ""
        ' GetSection(FAVORITES) returns favorites in order and also drops favorites whose Guid is
        ' gone from the main dictionary, so those are not saved; three favorites give their three
        ' Guids joined by m_chStationSeparator.
        Dim lstTemp As New List(Of RadioStation)(GetSection(EStationSection.FAVORITES))
        Dim objRadio As RadioStation

        Try
            For Each objRadio In lstTemp
                If m_strTemp.Length > 0 Then m_strTemp += m_chStationSeparator
                m_strTemp += objRadio.StationUID.ToString
            Next
        Catch
        End Try

        Return m_strTemp
    End Function

    Public Sub AddStationToFavorites(ByRef objRadio As RadioStation, Optional ByVal bAddAsFirst As Boolean = True)
        ' Redirects AddRadioStation to the favorites dictionary and section, and a new
        ' RadioStation built from objRadio is what gets added. The -1 Index is replaced there by 0
        ' or the end position. objRadio must not be Nothing, since IsEmpty is called on it.
        m_bUseDicFavorites = True

        If Not objRadio.IsEmpty() Then
            Dim objRadioCopy As New RadioStation(objRadio)
            objRadioCopy.Index = -1
            AddRadioStation(objRadioCopy, bAddAsFirst)
            objRadioCopy = Nothing
        End If

        m_bUseDicFavorites = False
    End Sub
    Public Sub DeleteStationFromFavorites(ByRef objRadio As RadioStation)
        ' Same flag switch as AddStationToFavorites, so both the removal and the renumbering of
        ' the remaining favorites happen in the favorites dictionary.
        m_bUseDicFavorites = True
        If Not objRadio.IsEmpty() Then
            DeleteRadiostation(objRadio)
        End If
        m_bUseDicFavorites = False
    End Sub

    Public ReadOnly Property RadioStationCount() As Integer
        Get
            ' Counts only the main dictionary; favorites are held separately and are not included.
            Return m_dicRadioStations.Count
        End Get
    End Property
    Public Function GetRadioStation(ByVal guidStationUID As Guid) As RadioStation
        ' TryGetValue writes into the shared m_tmpRadioStation and leaves Nothing there when the
        ' Guid is unknown. Callers can use either the return value or the field afterwards.
        m_dicRadioStations.TryGetValue(guidStationUID, m_tmpRadioStation)
        Return m_tmpRadioStation
    End Function


    Public Function UpdateRadioStation(ByRef objRadio As RadioStation) As Boolean
        Dim bResult As Boolean = False

        ' Returns False without changes in favorites mode or when the Guid is not in the main
        ' dictionary.
        If Not m_bUseDicFavorites Then
            If m_dicRadioStations.ContainsKey(objRadio.StationUID) Then
                'Получение радиостанции из словаря
                GetRadioStation(objRadio.StationUID)
                ' The lookup above loaded the stored station into m_tmpRadioStation. In the same
                ' section, the entry is replaced by a new instance built from objRadio, keeping
                ' objRadio's Index. Otherwise the stored station is deleted, which renumbers its
                ' old section. objRadio is then added at the top of its new section, because
                ' bAddAsFirst defaults to True.
                If m_tmpRadioStation.StationSection = objRadio.StationSection Then
                    'Обновление значений внутри одного и того же раздела
                    m_dicRadioStations.Item(objRadio.StationUID) = Nothing
                    m_dicRadioStations.Item(objRadio.StationUID) = New RadioStation(objRadio)
                Else
                    'Перемещение из одного раздела в другой
                    DeleteRadiostation(m_tmpRadioStation)
                    AddRadioStation(objRadio)
                End If

                bResult = True
            End If
        End If

        Return bResult
    End Function
    Public Function AddRadioStation(ByRef objRadio As RadioStation, Optional ByVal bAddAsFirst As Boolean = True) As Boolean
        Dim bResult As Boolean = False
        Dim tmpSection As EStationSection = EStationSection.WithoutSection

        ' In favorites mode the station always goes to the FAVORITES section, whatever its own
        ' StationSection says.
        If Not m_bUseDicFavorites Then
            m_dicTmpCurrent = m_dicRadioStations
            tmpSection = objRadio.StationSection
        Else
            m_dicTmpCurrent = m_dicStationFavorites
            tmpSection = EStationSection.FAVORITES
        End If

        ' A Guid already present is not added again, and the result stays False.
        If Not m_dicTmpCurrent.ContainsKey(objRadio.StationUID) Then
            Dim objRadioNew As RadioStation
            ' GetSection also reassigns m_dicTmpCurrent to the dictionary it picks for tmpSection,
            ' and the Add below uses that value.
            Dim lstTemp As New List(Of RadioStation)(GetSection(tmpSection))

            ' GetSection returns the stored objects themselves, so shifting their Index here
            ' changes the dictionary entries. For a section indexed 0, 1, 2, adding first moves
            ' them to 1, 2, 3 and gives the new station 0; appending gives it 3.
            If bAddAsFirst Then
                objRadio.Index = 0
                Dim objTmpRadio As RadioStation
                For Each objTmpRadio In lstTemp
                    objTmpRadio.Index += 1
                Next
            Else
                objRadio.Index = lstTemp.Count()
            End If

            ' A new instance built from objRadio is stored rather than objRadio itself, although
            ' objRadio's Index has been set as well.
            objRadioNew = New RadioStation(objRadio)
            m_dicTmpCurrent.Add(objRadioNew.StationUID, objRadioNew)

            bResult = True
        End If

        Return bResult
    End Function
    Public Function AddRadioStation(ByRef strStationUID As String, ByRef strStationName As String, ByVal eSection As EStationSection, ByRef strLowUrl As String, Optional ByRef strNormalUrl As String = "", Optional ByRef strHightUrl As String = "", Optional ByRef strAdditionalInfo As String = "", Optional ByRef bShowSongInfo As Boolean = False, Optional ByRef bRadioStationForLite As Boolean = False, Optional ByRef bRadioStationBlocked As Boolean = False) As Boolean
        ' Built in the shared scratch field and appended at the end of its section; the target
        ' dictionary still follows m_bUseDicFavorites.
        m_tmpRadioStation = New RadioStation
        m_tmpRadioStation.InitNewInstance(strStationUID, strStationName, eSection, strLowUrl, strNormalUrl, strHightUrl, strAdditionalInfo, bShowSongInfo, bRadioStationForLite, bRadioStationBlocked)
        Return AddRadioStation(m_tmpRadioStation, False)
    End Function

    Public Function DeleteRadiostation(ByRef objRadio As RadioStation) As Boolean
        Dim bResult As Boolean = False
        Dim tmpSection As EStationSection = EStationSection.WithoutSection

        If Not m_bUseDicFavorites Then
            m_dicTmpCurrent = m_dicRadioStations
            tmpSection = objRadio.StationSection
        Else
            m_dicTmpCurrent = m_dicStationFavorites
            tmpSection = EStationSection.FAVORITES
        End If

        ' After removal the section is reread in GetSection order and renumbered from 0, which
        ' closes the gap: indexes 0, 1, 2 with 1 deleted become 0, 1. A missing Guid returns False
        ' and renumbers nothing.
        If m_dicTmpCurrent.ContainsKey(objRadio.StationUID) Then
            bResult = m_dicTmpCurrent.Remove(objRadio.StationUID)

            Dim i As Integer
            Dim lstTemp As New List(Of RadioStation)(GetSection(tmpSection))
            For i = 0 To lstTemp.Count - 1
                lstTemp(i).Index = i
            Next
        End If

        Return bResult
    End Function

    Public Function GetSection(ByVal eSection As EStationSection) As List(Of RadioStation)
        Dim bNeedAdd As Boolean = False
        Dim i As Integer
        Dim lstSectionResult As New List(Of RadioStation)
        lstSectionResult.Capacity = 20

        ' FAVORITES reads the favorites dictionary; any other section, WithoutSection included,
        ' reads the main one. m_dicTmpCurrent is left pointing at that dictionary.
        If eSection = EStationSection.FAVORITES Then
            m_dicTmpCurrent = m_dicStationFavorites
        Else
            m_dicTmpCurrent = m_dicRadioStations
        End If

        i = 0
        ' Iterates a snapshot of the values so the Remove below can change the dictionary
        ' mid-loop. WithoutSection and FAVORITES accept every entry; other sections accept only
        ' stations with a matching StationSection.
        For Each objRadio In New List(Of RadioStation)(m_dicTmpCurrent.Values)
            If eSection = EStationSection.WithoutSection Or eSection = EStationSection.FAVORITES Then
                bNeedAdd = True
            End If

            If objRadio.StationSection = eSection Then
                bNeedAdd = True
            End If

            If bNeedAdd Then
                ' Each favorite is refreshed from the main dictionary by MakeObjectCopy while
                ' keeping its own Index. A favorite whose Guid is no longer in the main dictionary
                ' is removed from the favorites dictionary and left out of the result.
                If eSection = EStationSection.FAVORITES Then
                    'Get real data from Radiostation list
                    GetRadioStation(objRadio.StationUID)

                    'Get radio logically from favorites
                    bNeedAdd = False
                    If Not m_tmpRadioStation Is Nothing Then
                        If Not m_tmpRadioStation.IsEmpty Then
                            Dim intIndex As Integer = objRadio.Index
                            objRadio.MakeObjectCopy(m_tmpRadioStation)
                            objRadio.Index = intIndex
                            bNeedAdd = True
                        End If
                    Else
                        m_dicTmpCurrent.Remove(objRadio.StationUID)
                    End If
                End If

                If bNeedAdd Then
                    ' Stations still at Index -1 get a running position in dictionary order,
                    ' counted only among those unnumbered stations.
                    If objRadio.Index = -1 Then
                        objRadio.Index = i
                        i += 1
                    End If
                    lstSectionResult.Add(objRadio)
                End If
            End If
            bNeedAdd = False
        Next

        ' WithoutSection comes back in dictionary order; other sections are sorted by
        ' RadioStation's own comparison.
        If eSection <> EStationSection.WithoutSection Then
            lstSectionResult.Sort()
        End If
        Return lstSectionResult
    End Function
    Public Sub SetListCtrlSection(ByVal eSection As EStationSection, ByRef lstStationList As ComponentFactory.Krypton.Toolkit.KryptonListBox, ByRef lstSection As List(Of RadioStation))
        Dim i As Integer = 0
        Dim k As Integer
        Dim bNeedReArrange As Boolean = False

        ' The caller's list is cleared and then, being ByRef, replaced by a new list from
        ' GetSection.
        lstSection.Clear()
        lstSection = New List(Of RadioStation)(GetSection(eSection))

        If eSection = EStationSection.FAVORITES Then
            m_dicTmpCurrent = m_dicStationFavorites
        Else
            m_dicTmpCurrent = m_dicRadioStations
        End If

        lstStationList.ClearSelected()
        lstStationList.Items.Clear()
        lstStationList.Sorted = False
        lstStationList.SelectionMode = SelectionMode.One

        'Set Items
        For Each objTmp In lstSection
            ' Items.Add returns the position the name landed at; any station whose Index differs
            ' from that position triggers the rearranging pass below.
            i = lstStationList.Items.Add(objTmp.StationName)
            If i <> objTmp.Index Then
                bNeedReArrange = True
            End If
        Next

        'Rearrange items
        i = 0
        ' Each name is written into the slot given by its Index, and indexes outside 0 to Count-1
        ' are skipped. WithoutSection is never rearranged.
        If bNeedReArrange And eSection <> EStationSection.WithoutSection Then
            For k = 0 To lstSection.Count - 1
                i = lstSection(k).Index
                If i >= 0 And i < lstStationList.Items.Count Then
                    lstStationList.Items(i) = lstSection(k).StationName
                End If
            Next
        End If

    End Sub

    Public Sub UpdateRadioStationLinks(ByVal e101ServType As frmMain.E101Server, Optional ByVal strNewRadioUrl As String = "")
        Dim strCurrRadio101Prefix As String = ""
        ' A non-empty strNewRadioUrl overrides the site prefix for the fromSite case.
        Dim strRadio101PrefixNew As String = m_strRadio101PrefixFromSite

        If Not String.IsNullOrEmpty(strNewRadioUrl) Then
            strRadio101PrefixNew = strNewRadioUrl
        End If

        For Each objKeyVal As KeyValuePair(Of Guid, RadioStation) In m_dicRadioStations
            Dim objRadio As RadioStation = objKeyVal.Value

            Dim bNeedChange As Boolean = False
            Dim arrStrQuality() As String = objRadio.StationQuality

            For i As Integer = 0 To arrStrQuality.GetLength(0) - 1
                Dim tmpUrlLink As String = arrStrQuality(i)

                ' Each quality URL containing the current prefix gets it replaced by the site or
                ' HTTP prefix chosen by e101ServType. The array is assigned back to StationQuality
                ' only when at least one URL matched.
                If tmpUrlLink.IndexOf(m_strRadio101PrefixOriginal) <> -1 Then
                    Select Case e101ServType
                        Case frmMain.E101Server.fromSite
                            tmpUrlLink = tmpUrlLink.Replace(m_strRadio101PrefixOriginal, strRadio101PrefixNew)
                            strCurrRadio101Prefix = strRadio101PrefixNew

                        Case frmMain.E101Server.http
                            tmpUrlLink = tmpUrlLink.Replace(m_strRadio101PrefixOriginal, m_strRadio101PrefixHTTP)
                            strCurrRadio101Prefix = m_strRadio101PrefixHTTP

                    End Select

                    arrStrQuality(i) = tmpUrlLink
                    bNeedChange = True
                End If
            Next
            If bNeedChange Then
                objRadio.StationQuality = arrStrQuality
            End If
        Next

        ' The prefix just written becomes the one searched next time, so a later call with another
        ' server type rewrites the same links again; if nothing matched, the old prefix stays.
        If Not String.IsNullOrEmpty(strCurrRadio101Prefix) Then
            m_strRadio101PrefixOriginal = strCurrRadio101Prefix
        End If
    End Sub

    'Enums releated methods
    Public Function GetEStationValueByName(ByRef strStationName As String) As EStationSection
        Dim eResult As EStationSection = EStationSection.WithoutSection

        ' GetEStationIndexByName returns the array length when no name matches, so this range
        ' check falls back to WithoutSection.
        Dim intIndex As Integer = GetEStationIndexByName(strStationName)
        If intIndex >= 0 And intIndex < m_arrESectionValues.Length Then
            eResult = m_arrESectionValues.GetValue(intIndex)
        End If

        Return eResult
    End Function
    Public Function GetEStationNameByValue(ByVal eStationValue As EStationSection) As String
        ' An unknown value gives an out-of-range index and therefore an empty string.
        Return GetEStationNameByIndex(GetEStationIndexByValue(eStationValue))
    End Function

    Public Function GetEStationIndexByName(ByRef strStationName As String) As Integer
        Dim i As Integer = 0
        ' Case-insensitive match. When nothing matches, the For loop ends with i one past the last
        ' index, which is the array length; with five names that is 5.
        For i = 0 To m_arrESectionNames.Length - 1
            If String.Compare(strStationName, m_arrESectionNames.GetValue(i), True) = 0 Then
                Exit For
            End If
        Next
        Return i
    End Function
    Public Function GetEStationNameByIndex(ByRef intIndex As Integer) As String
        Dim strResult As String = ""
        If intIndex >= 0 And intIndex < m_arrESectionNames.Length Then
            strResult = m_arrESectionNames.GetValue(intIndex)
        End If
        Return strResult
    End Function
    Public Function GetEStationIndexByValue(ByVal eStationValue As EStationSection) As Integer
        Dim intIndex As Integer = -1
        ' Same convention as GetEStationIndexByName: no match returns the array length, not -1,
        ' because the For counter overwrites the initial -1.
        For intIndex = 0 To m_arrESectionValues.Length - 1
            If m_arrESectionValues.GetValue(intIndex) = eStationValue Then Exit For
        Next

        Return intIndex
    End Function
    Public Function GetEStationDisplayNameByValue(ByVal eStationValue As EStationSection) As String
        Dim strResult As String = ""
        ' An unknown value yields an empty name, and if GetField finds no field the result stays
        ' empty. Otherwise the ToString text of the first DisplayNameAttribute found is returned.
        Dim fi As Reflection.FieldInfo = GetType(EStationSection).GetField(GetEStationNameByValue(eStationValue))

        If Not fi Is Nothing Then
            For Each attrib As Object In fi.GetCustomAttributes(GetType(DisplayNameAttribute), True)
                strResult = attrib.ToString
                Exit For
            Next
        End If

        Return strResult
    End Function

End Class
