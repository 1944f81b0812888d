Option Explicit On
Option Strict On

Imports System.Management
Imports System.Threading
Imports System.Text

''' <summary>
''' Класс получения информации о компьютере. Чтение значений
''' </summary>
Public Class PCInfo
#Region "Members"
#Region "Объявление переменных"
  ''' <summary>
  ''' Shared scratch storage written by GetValueFromQuery and GetPropertyValue just before each
  ''' returns it, so its content is only meaningful right after one of those calls and is replaced
  ''' by the next.
  ''' </summary>
  Protected m_strTemp As String = ""
  ''' <summary>
  ''' Holds the query last built by MakeQuerySearcher; the searcher below is created from it in the
  ''' same call.
  ''' </summary>
  Protected m_objSelectQuery As SelectQuery = Nothing
  ''' <summary>
  ''' ThreadGetInfo and GetValueFromQuery read this searcher right after a successful
  ''' MakeQuerySearcher call, so building and then reading must stay in that order; each new query
  ''' replaces the previous searcher.
  ''' </summary>
  Protected m_objSearcher As ManagementObjectSearcher = Nothing
  ''' <summary>
  ''' Set only when the constructor starts background collection; CheckPCInfoStatus joins it.
  ''' </summary>
  Protected m_newThread As Thread = Nothing
  ''' <summary>
  ''' Becomes True only as the last step of ThreadGetInfo, after every field below has been
  ''' assigned.
  ''' </summary>
  Protected m_bReady As Boolean = False
  ''' <summary>
  ''' String fields start as "" so an item that no query filled stays empty, which GetPropertyValue
  ''' later shows as "-".
  ''' </summary>
  Protected m_strCPU As String = ""
  Protected m_strCPUInfo As String = ""
  Protected m_strVideo As String = ""
  Protected m_strVideoSize As String = ""
  Protected m_strHDDSize As String = ""
  Protected m_strHDDModel As String = ""
  Protected m_strHDDTotalCylinders As String = ""
  Protected m_strHDDTotalHeads As String = ""
  Protected m_strHDDTotalSectors As String = ""
  Protected m_strMemory As String = ""
  Protected m_strCompName As String = ""
  ''' <summary>
  ''' Has no initializer and stays Nothing until ThreadGetInfo runs, which is why GetPCInfoValue and
  ''' PCInfoCustomSerialize test it for Nothing.
  ''' </summary>
  Protected m_objOSVersion As OperatingSystem
  Protected m_strOSFullName As String = ""
  Protected m_strOSPlatform As String = ""
  Protected m_strCompOSVersion As String = ""
  Protected m_strAppInfoTitle As String = ""
  Protected m_strAppInfoVersion As String = ""
#End Region
#Region "Константы"
  ''' <summary>
  ''' Placeholder that GetPropertyValue substitutes for a null or empty value.
  ''' </summary>
  Protected Const m_strValueNothing As String = "-"
  Protected Const m_strReqInfoNewLine As String = vbNewLine
  Protected Const m_strCompInfoFormatSeparator As String = " - "
  ''' <summary>
  ''' The enum name is left-aligned in 18 characters, so item CPU with value "X" gives "CPU" plus 15
  ''' spaces, then " - X" and a new line.
  ''' </summary>
  Protected Const m_strCompInfoFormat As String = "{0,-18}" & m_strCompInfoFormatSeparator & "{1}{2}"
#End Region
#End Region
#Region "Methods"
  ''' <summary>
  ''' With the default True, collection runs on a new thread and the constructor returns at once;
  ''' with False nothing is gathered until FillInfo is called.
  ''' </summary>
  Public Sub New(Optional ByVal bGetPCInfo As Boolean = True)
    If bGetPCInfo Then
      m_newThread = New Thread(AddressOf ThreadGetInfo)
      m_newThread.Start()
    End If
  End Sub
#Region "Properties"
  ''' <summary>
  ''' Проверка статуса объекта GetPCInfo
  ''' </summary>
  Protected Sub CheckPCInfoStatus()
    ' Blocks the caller until background collection ends; returns immediately if no thread was
    ' started or it has already finished.
    If m_newThread IsNot Nothing Then
      If m_newThread.IsAlive Then
        m_newThread.Join()
      End If
    End If
  End Sub
  ''' <summary>
  ''' Если True - то значить все поля уже заполнены
  ''' </summary>
  Public Property IsReady() As Boolean
    Get
      ' Only waits while the flag is False, so the first read after construction may block but
      ' later reads return at once; with no thread started it returns False without waiting.
      If Not m_bReady Then
        CheckPCInfoStatus()
      End If
      Return m_bReady
    End Get
    Protected Set(ByVal value As Boolean)
      m_bReady = value
    End Set
  End Property
  ''' <summary>
  ''' Поставщик процессора
  ''' </summary>
  Public Property CPU() As String
    Get
      Return m_strCPU
    End Get
    Protected Set(ByVal value As String)
      m_strCPU = value
    End Set
  End Property
  ''' <summary>
  ''' Информация о процессоре
  ''' </summary>
  Public Property CPUInfo() As String
    Get
      Return m_strCPUInfo
    End Get
    Protected Set(ByVal value As String)
      m_strCPUInfo = value
    End Set
  End Property
  ''' <summary>
  ''' Информация о Видео-карте
  ''' </summary>
  Public Property Video() As String
    Get
      Return m_strVideo
    End Get
    Protected Set(ByVal value As String)
      m_strVideo = value
    End Set
  End Property
  ''' <summary>
  ''' Количество памяти видео адаптера
  ''' </summary>
  Public Property VideoSize() As String
    Get
      Return m_strVideoSize
    End Get
    Protected Set(ByVal value As String)
      m_strVideoSize = value
    End Set
  End Property
  ''' <summary>
  ''' Объём жесткого диска
  ''' </summary>
  Public Property HDDSize() As String
    Get
      Return m_strHDDSize
    End Get
    Protected Set(ByVal value As String)
      m_strHDDSize = value
    End Set
  End Property
  ''' <summary>
  ''' Модель жесткого диска
  ''' </summary>
  Public Property HDDModel() As String
    Get
      Return m_strHDDModel
    End Get
    Protected Set(ByVal value As String)
      m_strHDDModel = value
    End Set
  End Property
  ''' <summary>
  ''' Общее количество цилиндров на жесток диске
  ''' </summary>
  Public Property HDDTotalCylinders() As String
    Get
      Return m_strHDDTotalCylinders
    End Get
    Protected Set(ByVal value As String)
      m_strHDDTotalCylinders = value
    End Set
  End Property
  ''' <summary>
  ''' Общее количество головок жесткого диска
  ''' </summary>
  Public Property HDDTotalHeads() As String
    Get
      Return m_strHDDTotalHeads
    End Get
    Protected Set(ByVal value As String)
      m_strHDDTotalHeads = value
    End Set
  End Property
  ''' <summary>
  ''' Общее количество секторов на жестком диске
  ''' </summary>
  Public Property HDDTotalSectors() As String
    Get
      Return m_strHDDTotalSectors
    End Get
    Protected Set(ByVal value As String)
      m_strHDDTotalSectors = value
    End Set
  End Property
  ''' <summary>
  ''' Количество памяти на компьютере
  ''' </summary>
  Public Property Memory() As String
    Get
      Return m_strMemory
    End Get
    Protected Set(ByVal value As String)
      m_strMemory = value
    End Set
  End Property
  ''' <summary>
  ''' Имя компьютера
  ''' </summary>
  Public Property CompName() As String
    Get
      Return m_strCompName
    End Get
    Protected Set(ByVal value As String)
      m_strCompName = value
    End Set
  End Property
  ''' <summary>
  ''' Текущая версия операционной системы
  ''' </summary>
  Public Property OSVersion() As OperatingSystem
    Get
      Return m_objOSVersion
    End Get
    Protected Set(ByVal value As OperatingSystem)
      m_objOSVersion = value
    End Set
  End Property
  ''' <summary>
  ''' Полное название выпуска на операционной системе
  ''' </summary>
  Public Property OSFullName() As String
    Get
      Return m_strOSFullName
    End Get
    Protected Set(ByVal value As String)
      m_strOSFullName = value
    End Set
  End Property
  Public Property OSPlatform() As String
    Get
      Return m_strOSPlatform
    End Get
    Protected Set(ByVal value As String)
      m_strOSPlatform = value
    End Set
  End Property
  ''' <summary>
  ''' Holds the version string from My.Computer.Info, separate from the OperatingSystem object kept
  ''' in OSVersion.
  ''' </summary>
  Public Property CompOSVersion() As String
    Get
      Return m_strCompOSVersion
    End Get
    Protected Set(ByVal value As String)
      m_strCompOSVersion = value
    End Set
  End Property
  '------------------------------------------------------------------------
  ' Информация о приложении
  '------------------------------------------------------------------------
  Public Property AppInfoTitle() As String
    Get
      Return m_strAppInfoTitle
    End Get
    Protected Set(ByVal value As String)
      m_strAppInfoTitle = value
    End Set
  End Property
  Public Property AppInfoVersion() As String
    Get
      Return m_strAppInfoVersion
    End Get
    Protected Set(ByVal value As String)
      m_strAppInfoVersion = value
    End Set
  End Property
#End Region

  Protected Sub ThreadGetInfo()
    ' Each block builds a searcher and reads from it only if building succeeded; otherwise its
    ' fields keep their earlier values. A bare class name such as "Win32_Processor" is taken by
    ' SelectQuery as a query for all properties of that class.
    If MakeQuerySearcher("Win32_Processor") Then
      CPU = GetVal(m_objSearcher, "Manufacturer")
      CPUInfo = GetVal(m_objSearcher, "Name")
    End If
    ' TotalPhysicalMemory is a byte count stored as its plain decimal text, with no unit
    ' formatting.
    Memory = My.Computer.Info.TotalPhysicalMemory.ToString
    CompName = My.Computer.Name
    If MakeQuerySearcher("Win32_VideoController") Then
      Video = GetVal(m_objSearcher, "VideoProcessor")
      ' AdapterRAM, like the disk Size below, is kept as the raw number WMI reports, turned into
      ' text.
      VideoSize = GetVal(m_objSearcher, "AdapterRAM")
    End If
    If MakeQuerySearcher("Win32_DiskDrive") Then
      ' Every GetVal call re-runs the query and takes its own first non-null value, so with
      ' several disks the model, size and geometry may come from different disks.
      HDDModel = GetVal(m_objSearcher, "Model")
      HDDSize = GetVal(m_objSearcher, "Size")
      HDDTotalCylinders = GetVal(m_objSearcher, "TotalCylinders")
      HDDTotalHeads = GetVal(m_objSearcher, "TotalHeads")
      HDDTotalSectors = GetVal(m_objSearcher, "TotalSectors")
    End If
    '------------------------------------------------------------------------
    '     ВЕРСИЯ ОПЕРАЦИОННОЙ СИСТЕМЫ
    '------------------------------------------------------------------------
    OSVersion = Environment.OSVersion
    OSFullName = My.Computer.Info.OSFullName
    OSPlatform = My.Computer.Info.OSPlatform
    CompOSVersion = My.Computer.Info.OSVersion
    '------------------------------------------------------------------------
    '     ИНФОРМАЦИЯ ПРИЛОЖЕНИИ
    '------------------------------------------------------------------------
    AppInfoTitle = My.Application.Info.Title
    AppInfoVersion = My.Application.Info.Version.ToString()
    ' Set last so that a True flag implies all fields above were assigned; if anything above
    ' throws, the flag stays False.
    IsReady = True
  End Sub
  ''' <summary>
  ''' Runs collection synchronously on the caller's thread. Reading IsReady first joins any running
  ''' background thread, so collection repeats only when that thread ended without setting the flag.
  ''' </summary>
  Public Sub FillInfo()
    If Not IsReady Then
      ThreadGetInfo()
    End If
  End Sub
  ''' <summary>
  ''' Builds a fresh query, replacing the shared searcher, and returns the first non-null value of
  ''' one property; a failed query, empty result or any exception yields "".
  ''' </summary>
  Protected Function GetValueFromQuery(ByRef strQuery As String, ByRef strValueName As String) As String
    m_strTemp = ""
    Try
      If MakeQuerySearcher(strQuery) Then
        m_strTemp = GetVal(m_objSearcher, strValueName)
      End If
    Catch ex As Exception
    End Try
    Return m_strTemp
  End Function
  ''' <summary>
  ''' Returns True when both objects are constructed and False if construction throws. Executing the
  ''' query happens later in GetVal, whose errors are swallowed there.
  ''' </summary>
  Protected Function MakeQuerySearcher(ByRef strQuery As String) As Boolean
    MakeQuerySearcher = True
    Try
      m_objSelectQuery = New SelectQuery(strQuery)
      m_objSearcher = New ManagementObjectSearcher(m_objSelectQuery)
    Catch ex As Exception
      MakeQuerySearcher = False
    End Try
  End Function

  ''' <summary>
  ''' Proccessing query
  ''' </summary>
  Protected Function GetVal(ByRef searcher As ManagementObjectSearcher, ByRef strSect As String) As String
    ' Returns the trimmed text of the first instance whose property is not null. For example, with
    ' two disks where the first has Model null, the second disk's model is returned. An empty
    ' collection, all-null values, an unknown property name or a failing query all give "".
    Dim strVal As String = ""
    Dim objValue As Object = Nothing
    Try
      Dim objMoc As ManagementObjectCollection = searcher.Get()
      For Each objMObj As ManagementObject In objMoc
        objValue = objMObj.GetPropertyValue(strSect)
        If objValue IsNot Nothing Then
          strVal = objValue.ToString.Trim
          Exit For
        End If
      Next
    Catch ex As Exception
    End Try
    Return strVal
  End Function
  ''' <summary>
  ''' Enum.GetValues yields the items in ascending numeric order, and HardwareNothing is skipped.
  ''' GetPCInfoValue replaces empty values with "-", so each of the 17 remaining items yields one
  ''' line. Fields are read as they stand without waiting for the background thread, so calling this
  ''' before IsReady is True may print "-" for items not yet collected.
  ''' </summary>
  Public Function PCInfoSerialization() As String
    Dim stb As New StringBuilder(4096)
    Dim strTemp = ""
    For Each item As EComputerHardware In System.Enum.GetValues(GetType(EComputerHardware))
      If item <> EComputerHardware.HardwareNothing Then
        strTemp = GetPCInfoValue(item)
        If Not String.IsNullOrEmpty(strTemp) Then
          stb.AppendFormat(m_strCompInfoFormat, _
                        item, _
                        strTemp, _
                        m_strReqInfoNewLine)
        End If
      End If
    Next

    Return stb.ToString
  End Function
  ''' <summary>
  ''' Produces five newline-terminated lines: the disk fields joined by "-", the OS version number,
  ''' then the three arguments. Empty fields are not replaced by "-" here, so model "M" with an
  ''' empty size gives "M-" followed directly by the next dash. Like PCInfoSerialization, it does
  ''' not wait for collection.
  ''' </summary>
  Public Function PCInfoCustomSerialize(ByVal strHardwareID As String, _
                                        ByVal strAppName As String, _
                                        ByVal strAppVersion As String) As String
    Dim stb As New StringBuilder(4096)

    stb.AppendFormat("{0}-{1}-{2}-{3}-{4}", _
                     HDDModel, _
                     HDDSize, _
                     HDDTotalCylinders, _
                     HDDTotalHeads, _
                     HDDTotalSectors)
    stb.AppendLine()
    ' Version.ToString gives only the numeric major.minor.build.revision form, unlike
    ' OperatingSystem.ToString used in GetPCInfoValue, which also includes the platform text.
    stb.AppendFormat("{0}", If(OSVersion Is Nothing, "", OSVersion.Version.ToString))
    stb.AppendLine()
    stb.AppendFormat("{0}", strHardwareID)
    stb.AppendLine()
    stb.AppendFormat("{0}", strAppName)
    stb.AppendLine()
    stb.AppendFormat("{0}", strAppVersion)
    stb.AppendLine()

    Return stb.ToString
  End Function
  ''' <summary>
  ''' Maps one enum value to its property text. A combined value such as CPU Or Video (5), or
  ''' HardwareNothing, matches no Case and yields "-".
  ''' </summary>
  Public Function GetPCInfoValue(ByRef eCompHardware As EComputerHardware) As String
    Dim strValue = ""
    Select Case eCompHardware
      Case EComputerHardware.CPU : strValue = CPU
      Case EComputerHardware.CPUInfo : strValue = CPUInfo
      Case EComputerHardware.Video : strValue = Video
      Case EComputerHardware.VideoSize : strValue = VideoSize
      Case EComputerHardware.Memory : strValue = Memory
      Case EComputerHardware.HDDModel : strValue = HDDModel
      Case EComputerHardware.HDDSize : strValue = HDDSize
      Case EComputerHardware.HDDTotalCylinders : strValue = HDDTotalCylinders
      Case EComputerHardware.HDDTotalHeads : strValue = HDDTotalHeads
      Case EComputerHardware.HDDTotalSectors : strValue = HDDTotalSectors
      Case EComputerHardware.CompName : strValue = CompName
      Case EComputerHardware.OSVersion : If OSVersion IsNot Nothing Then strValue = OSVersion.ToString
      Case EComputerHardware.OSFullName : strValue = OSFullName
      Case EComputerHardware.OSPlatform : strValue = OSPlatform
      Case EComputerHardware.CompOSVersion : strValue = CompOSVersion
      Case EComputerHardware.AppInfoTitle : strValue = AppInfoTitle
      Case EComputerHardware.AppInfoVersion : strValue = AppInfoVersion
    End Select
    strValue = GetPropertyValue(strValue)
    Return strValue
  End Function
  ''' <summary>
  ''' Returns the input unchanged, or "-" when it is null or empty, so callers never receive an
  ''' empty value.
  ''' </summary>
  Protected Function GetPropertyValue(ByVal strProperty As String) As String
    m_strTemp = m_strValueNothing
    If Not String.IsNullOrEmpty(strProperty) Then
      m_strTemp = strProperty
    End If
    Return m_strTemp
  End Function
#End Region
#Region "Описание перечислений"
  ''' <summary>
  ''' Values are distinct powers of two, so they can be combined bitwise, but this class handles
  ''' each value only on its own.
  ''' </summary>
  <Flags()> _
  Public Enum EComputerHardware As ULong
    ''' <summary>
    ''' Skipped by PCInfoSerialization and mapped to "-" by GetPCInfoValue.
    ''' </summary>
    HardwareNothing = 0
    '------------------------------------------------------------------------
    '     СВЕДЕНИЯ О КОМПЬЮТЕРЕ
    '------------------------------------------------------------------------
    ' Информация об аппаратном обеспечении системы
    CPU = 1
    CPUInfo = 2
    Video = 4
    VideoSize = 8
    Memory = 16
    HDDModel = 32
    HDDSize = 64
    HDDTotalCylinders = 128
    HDDTotalHeads = 256
    HDDTotalSectors = 512
    ' Имя компьютера
    CompName = 1024
    ' Версия операционной системы
    OSVersion = 2048

    ' Название и выпуск операционной системы
    OSFullName = 4096
    ' Определённая Microsoft платформа, на которой запущена программа
    OSPlatform = 8192

    ' Текущее имя и версия операционной системы
    CompOSVersion = 16384
    '------------------------------------------------------------------------
    '     ИНФОРМАЦИЯ О ПРИЛОЖЕНИИ
    '------------------------------------------------------------------------
    ' Информация об текущей версии программы
    AppInfoTitle = 32768
    ''' <summary>
    ''' Highest value, so it is the last line that PCInfoSerialization writes.
    ''' </summary>
    AppInfoVersion = 65536
  End Enum
#End Region
End Class
