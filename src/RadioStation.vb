Imports System.Security.Cryptography
Imports System.Text
Imports System.ComponentModel

<AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)> _
Public Class DisplayNameAttribute
    Inherits Attribute
    Private _sText As String

    Public Sub New(ByVal Text As String)
        _sText = Text
    End Sub

    Public Overrides Function ToString() As String
        Return _sText
    End Function
End Class

'''-----------------------------------------------------------------------------
''' Project	 : RCPlayerUnit
''' Class	 : RadioStation
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' This class provide logic for work with radio station
''' </summary>
''' -----------------------------------------------------------------------------
Public Class RadioStation
    Implements IComparable

    Protected m_strStationName As String
    Protected m_guidStationID As Guid
    Protected m_intIndex As Integer
    Protected m_eSection As EStationSection
    Protected m_bRadioStationForLite As Boolean
    Protected m_bRadioStationBlocked As Boolean
    Protected m_arrStationQuality As String()
    Protected m_strAdditionalInfo As String
    Protected m_bShowSongInfo As Boolean


    Protected Const mc_strDelimiter As String = "|^|"

    'Property that return StationName
    Public Property StationName() As String
        Get
            Return m_strStationName
        End Get
        Protected Set(ByVal Value As String)
            m_strStationName = Value
        End Set
    End Property
    'Property that return StationUID
    Public Property StationUID() As Guid
        Get
            Return m_guidStationID
        End Get
        Protected Set(ByVal Value As Guid)
            m_guidStationID = Value
        End Set
    End Property
    'Property that represent position of object in collection
    Public Property Index() As Integer
        Get
            Return m_intIndex
        End Get
        Set(ByVal Value As Integer)
            m_intIndex = Value
        End Set
    End Property
    'Property that return StationSection
    Public Property StationSection() As EStationSection
        Get
            Return m_eSection
        End Get
        Protected Set(ByVal Value As EStationSection)
            m_eSection = Value
        End Set
    End Property
    'Property that return IsRadioStationForLite
    Public Property IsRadioStationForLite() As Boolean
        Get
            Return m_bRadioStationForLite
        End Get
        Protected Set(ByVal Value As Boolean)
            m_bRadioStationForLite = Value
        End Set
    End Property
    'Property that return IsRadioStationBlocked
    Public Property IsRadioStationBlocked() As Boolean
        Get
            Return m_bRadioStationBlocked
        End Get
        Protected Set(ByVal Value As Boolean)
            m_bRadioStationBlocked = Value
        End Set
    End Property
    'Property that return array with url of radiostation with differrent quality
    Public Property StationQuality() As String()
        Get
            Return m_arrStationQuality
        End Get
        Set(ByVal Value As String())
            m_arrStationQuality = Value
        End Set
    End Property
    'Property that return StationInfo
    Public Property StationInfo() As String
        Get
            Return m_strAdditionalInfo
        End Get
        Protected Set(ByVal Value As String)
            m_strAdditionalInfo = Value
        End Set
    End Property
    'Property that return ShowSongInfo
    Public Property ShowSongInfo() As Boolean
        Get
            Return m_bShowSongInfo
        End Get
        Protected Set(ByVal Value As Boolean)
            m_bShowSongInfo = Value
        End Set
    End Property

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' default constructor that initialize object fields
    ''' </summary>
    '''-----------------------------------------------------------------------------
    Public Sub New()
        m_strStationName = ""
        m_guidStationID = Guid.NewGuid
        m_intIndex = -1
        m_eSection = EStationSection.WithoutSection
        m_bRadioStationForLite = False
        m_bRadioStationBlocked = False
        m_arrStationQuality = New String() {"", "", ""}
        m_strAdditionalInfo = ""
        m_bShowSongInfo = False
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' constructor with parameter that set data according incoming string that contein
    '''	serialized and encoded object data
    ''' </summary>
    '''-----------------------------------------------------------------------------
    Public Sub New(ByRef strStationInfo As String)
        m_strStationName = ""
        m_guidStationID = Guid.NewGuid
        m_intIndex = -1
        m_eSection = EStationSection.WithoutSection
        m_bRadioStationForLite = False
        m_bRadioStationBlocked = False
        m_arrStationQuality = New String() {"", "", ""}
        m_strAdditionalInfo = ""
        m_bShowSongInfo = False
        StationDeserialize(strStationInfo)
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' constructor with parameter that set data from incoming parameter
    ''' </summary>
    ''' <param name="objRadio">paramater that contein information about radio station</param>
    '''-----------------------------------------------------------------------------
    Public Sub New(ByRef objRadio As RadioStation)
        m_strStationName = ""
        m_guidStationID = Guid.NewGuid
        m_intIndex = -1
        m_eSection = EStationSection.WithoutSection
        m_bRadioStationForLite = False
        m_bRadioStationBlocked = False
        m_arrStationQuality = New String() {"", "", ""}
        m_strAdditionalInfo = ""
        m_bShowSongInfo = False
        MakeObjectCopy(objRadio)
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that initilize object data moust be use
    '''	when object is created on default constructor
    ''' </summary>
    ''' <param name="strStationUID">paramater that contain station UID</param>
    ''' <param name="strStationName">parameter that contain station name</param>
    ''' <param name="eSection">station section</param>
    ''' <param name="strLowUrl">parameter that contain station url with low quality</param>
    ''' <param name="strNormalUrl">parameter that contain station url with normal quality</param>
    ''' <param name="strHightUrl">parameter that contain station url with higth quality</param>
    ''' <param name="strAdditionalInfo">parameter that contain aditional infornmation 
    '''	about radiostation like url etc...</param>
    ''' <param name="bShowSongInfo">parameter show display song info for this radiostation</param>
    ''' <param name="bRadioStationForLite">parameter show if this radiostation displat 
    '''	on lite version of app</param>
    '''-----------------------------------------------------------------------------
    Public Sub InitNewInstance(ByRef strStationUID As String, _
                               ByRef strStationName As String, _
                               ByVal eSection As EStationSection, _
                               ByRef strLowUrl As String, _
                               Optional ByRef strNormalUrl As String = "", _
                               Optional ByRef strHightUrl As String = "", _
                               Optional ByRef strAdditionalInfo As String = "", _
                               Optional ByRef bShowSongInfo As Boolean = False, _
                               Optional ByRef bRadioStationForLite As Boolean = False, _
                               Optional ByRef bRadioStationBlocked As Boolean = False)

        StationUID = New Guid(strStationUID)
        StationName = strStationName
        StationSection = eSection
        StationQuality(ConvertStationQualityToInt(EStationQuality.Low)) = strLowUrl
        StationQuality(ConvertStationQualityToInt(EStationQuality.Normal)) = strNormalUrl
        StationQuality(ConvertStationQualityToInt(EStationQuality.High)) = strHightUrl
        StationInfo = strAdditionalInfo
        ShowSongInfo = bShowSongInfo
        IsRadioStationForLite = bRadioStationForLite
        IsRadioStationBlocked = bRadioStationBlocked
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that make object Copy with given paramaeter
    ''' </summary>
    ''' <param name="objRadio">parameter that contain object source of inforamation</param>
    '''-----------------------------------------------------------------------------
    Public Sub MakeObjectCopy(ByRef objRadio As RadioStation)
        With objRadio
            Me.Index = .Index
            Me.InitNewInstance(.StationUID.ToString, .StationName, .StationSection, _
                    .GetQualityStationUrl(EStationQuality.Low, True), _
                    .GetQualityStationUrl(EStationQuality.Normal, True), .GetQualityStationUrl(EStationQuality.High, True), _
                    .StationInfo, .ShowSongInfo, .IsRadioStationForLite, .IsRadioStationBlocked)
        End With
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that serialize and encode information about object and
    '''	return him via out paramater
    ''' </summary>
    ''' <param name="strResult">out parameter that will contein 
    ''' serialize encode informaiton of object</param>
    '''-----------------------------------------------------------------------------
    Public Sub StationSerialize(ByRef strResult As String)
        Dim arrDataToCript As Byte()
        Dim arrKey As Byte()
        Dim nNumberOfInformationElement As Integer
        Dim objStringBuilder As New StringBuilder(1024)

        With objStringBuilder
            .AppendFormat("{0}{1}", StationName, mc_strDelimiter)
            .AppendFormat("{0}{1}", Index, mc_strDelimiter)
            .AppendFormat("{0}{1}", CInt(StationSection), mc_strDelimiter)
            .AppendFormat("{0}{1}", StationQuality(ConvertStationQualityToInt(EStationQuality.Low)), mc_strDelimiter)
            .AppendFormat("{0}{1}", StationQuality(ConvertStationQualityToInt(EStationQuality.Normal)), mc_strDelimiter)
            .AppendFormat("{0}{1}", StationQuality(ConvertStationQualityToInt(EStationQuality.High)), mc_strDelimiter)
            .AppendFormat("{0}{1}", CInt(Me.IsRadioStationForLite), mc_strDelimiter)
            .AppendFormat("{0}{1}", CInt(Me.IsRadioStationBlocked), mc_strDelimiter)
            .AppendFormat("{0}{1}", StationInfo, mc_strDelimiter)
            .AppendFormat("{0}", CInt(ShowSongInfo))
        End With
        arrDataToCript = System.Text.Encoding.UTF8.GetBytes(objStringBuilder.ToString)
        arrKey = System.Text.Encoding.UTF8.GetBytes(StationUID.ToString.Replace("-", ""))
        nNumberOfInformationElement = arrDataToCript.Length

        ' make station crypt
        StationCrpt(arrDataToCript, arrKey)

        Array.Resize(Of Byte)(arrDataToCript, arrDataToCript.Length + StationUID.ToByteArray.Length)
        StationUID.ToByteArray.CopyTo(arrDataToCript, nNumberOfInformationElement)
        strResult = TextEncript(Convert.ToBase64String(arrDataToCript))
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that deserialize and encode information inside current object from
    '''	incoming encoding serialize string!
    ''' </summary>
    ''' <param name="strStationInfo">parameters that contain  
    '''	encoding serialize string</param>
    '''-----------------------------------------------------------------------------
    Public Sub StationDeserialize(ByRef strStationInfo As String)
        Dim arrStationBites As Byte()
        Dim arrStaionUIDBites As Byte()
        Dim arrKey As Byte()
        Dim arrSeparator As String()
        Dim strStationUID As String

        arrStationBites = Convert.FromBase64String(TextDecript(strStationInfo))
        arrStaionUIDBites = New Byte(StationUID.ToByteArray.Length - 1) {}
        Array.ConstrainedCopy(arrStationBites, arrStationBites.Length - arrStaionUIDBites.Length, arrStaionUIDBites, 0, arrStaionUIDBites.Length)

        Me.StationUID = New Guid(arrStaionUIDBites)
        Array.Resize(Of Byte)(arrStationBites, arrStationBites.Length - arrStaionUIDBites.Length)
        strStationUID = Me.StationUID.ToString.Replace("-", "")
        arrKey = System.Text.Encoding.UTF8.GetBytes(strStationUID)

        StationCrpt(arrStationBites, arrKey)
        Try
            arrSeparator = Split(System.Text.Encoding.UTF8.GetString(arrStationBites), mc_strDelimiter)
            If arrSeparator.Length = 10 Then
                StationName = arrSeparator(0)
                Index = CInt(arrSeparator(1))
                StationSection = CType(arrSeparator(2), EStationSection)
                StationQuality(ConvertStationQualityToInt(EStationQuality.Low)) = arrSeparator(3)
                StationQuality(ConvertStationQualityToInt(EStationQuality.Normal)) = arrSeparator(4)
                StationQuality(ConvertStationQualityToInt(EStationQuality.High)) = arrSeparator(5)
                IsRadioStationForLite = arrSeparator(6)
                IsRadioStationBlocked = arrSeparator(7)
                StationInfo = arrSeparator(8)
                ShowSongInfo = arrSeparator(9)
            End If
        Catch
        End Try
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' encoding decoding radiostation information
    ''' </summary>
    ''' <param name="arrStation">station encoding information</param>
    ''' <param name="arrKey">key for station uoding information</param>
    '''-----------------------------------------------------------------------------
    Protected Sub StationCrpt(ByRef arrStation As Byte(), ByRef arrKey As Byte())
        Dim nLenArray As Integer = arrStation.Length
        Dim nCountKeyLength As Integer = 0

        For nPosStation As Integer = 0 To nLenArray - 1
            arrStation(nPosStation) = arrStation(nPosStation) Xor arrKey(nCountKeyLength)
            nCountKeyLength += 1
            If arrKey.Length = nCountKeyLength Then
                nCountKeyLength = 0
            End If
        Next
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that encoding string with some algoritm
    ''' </summary>
    ''' <param name="strInfo">paramter that contain information for encoding</param>
    ''' <returns>contain encoding information</returns>
    '''-----------------------------------------------------------------------------
    Protected Function TextEncript(ByRef strInfo As String) As String
        Return strInfo
    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that decripting information inside string
    ''' </summary>
    ''' <param name="strInfo">paramter that contain encoding information for decoding</param>
    '''-----------------------------------------------------------------------------
    Protected Function TextDecript(ByRef strInfo As String) As String
        Return strInfo
    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that return url of radio station with given quality
    ''' </summary>
    ''' <param name="eQuality">radio station quality</param>
    '''-----------------------------------------------------------------------------
    Public Function GetQualityStationUrl(ByVal eQuality As EStationQuality, Optional ByVal bExplicit As Boolean = False) As String
        Dim strUrl As String

        strUrl = ""
        If bExplicit = False Then
            If IsQualityStationUrlAvailable(eQuality) = False Then
                Select Case eQuality
                    Case EStationQuality.High
                        eQuality = EStationQuality.Normal
                        If IsQualityStationUrlAvailable(eQuality) = False Then
                            eQuality = EStationQuality.Low
                        End If

                    Case EStationQuality.Normal
                        eQuality = EStationQuality.Low
                End Select
            End If
        End If
        strUrl = StationQuality(ConvertStationQualityToInt(eQuality))
        Return strUrl
    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that return information is url avalible for current station 
    ''' for given quality
    ''' </summary>
    ''' <param name="eQuality">station quality</param>
    '''-----------------------------------------------------------------------------
    Public Function IsQualityStationUrlAvailable(ByVal eQuality As EStationQuality) As Boolean
        Return Not String.IsNullOrEmpty(StationQuality(ConvertStationQualityToInt(eQuality)))
    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that return information is given station
    '''	is empty
    ''' </summary>    
    '''-----------------------------------------------------------------------------
    Public Function IsEmpty() As Boolean
        Dim bIsEmpty As Boolean

        bIsEmpty = True
        If Not String.IsNullOrEmpty(StationName) And _
                (Me.StationSection <> EStationSection.WithoutSection) And _
                    (StationQuality(ConvertStationQualityToInt(EStationQuality.Low)).Length > 0 Or _
                     StationQuality(ConvertStationQualityToInt(EStationQuality.Normal)).Length > 0 Or _
                     StationQuality(ConvertStationQualityToInt(EStationQuality.High)).Length > 0) Then
            bIsEmpty = False
        End If
        Return bIsEmpty
    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' метод що очищає всі поля
    ''' </summary>    
    '''-----------------------------------------------------------------------------
    Public Sub Clean()
        StationName = ""
        StationUID = Guid.NewGuid
        StationSection = EStationSection.WithoutSection
        ShowSongInfo = False
        IsRadioStationForLite = False
        IsRadioStationBlocked = False
        StationInfo = ""
        Index = -1
        StationQuality(ConvertStationQualityToInt(EStationQuality.Low)) = ""
        StationQuality(ConvertStationQualityToInt(EStationQuality.Normal)) = ""
        StationQuality(ConvertStationQualityToInt(EStationQuality.High)) = ""
    End Sub

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that convert EStationQuality in to integer
    ''' </summary>
    ''' <param name="eQuality">given param of EStationQuality</param>    
    '''-----------------------------------------------------------------------------
    Protected Function ConvertStationQualityToInt(ByVal eQuality As EStationQuality) As Integer
        Dim nIndex As Integer
        nIndex = 0
        Select Case eQuality
            Case EStationQuality.Low
                nIndex = 0

            Case EStationQuality.Normal
                nIndex = 1

            Case EStationQuality.High
                nIndex = 2
        End Select
        Return nIndex
    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that return station bitrate
    ''' </summary>
    ''' <param name="eQuality">station quality</param>
    '''-----------------------------------------------------------------------------
    Public Function GetStationBitrate(ByVal eQuality As EStationQuality) As Integer
        Dim nBitrate As Integer

        nBitrate = 0
        Select Case eQuality
            Case EStationQuality.Low
                nBitrate = 32

            Case EStationQuality.Normal
                nBitrate = 64

            Case EStationQuality.High
                nBitrate = 128
        End Select
        Return nBitrate
    End Function

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' method that make compar between two station objects
    ''' based on index
    ''' </summary>
    ''' <param name="obj">parameter for compar</param>      
    '''-----------------------------------------------------------------------------
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is RadioStation Then
            Dim temp As RadioStation = CType(obj, RadioStation)
            Return Me.Index.CompareTo(temp.Index)
        Else
            Throw New ArgumentException("object is not a RadioStation")
        End If
    End Function
End Class
