' Stand-in for WMI's System.Management (SelectQuery, ManagementObjectSearcher, ManagementObjectCollection,
' ManagementObject), with only the members PCInfo uses. WMI is a Windows service; this answers the classes
' PCInfo asks for from Linux's /proc and /sys: Win32_Processor, Win32_VideoController and Win32_DiskDrive.
' Any other class, or one this machine has no objects of, gives an empty collection.

Imports System.Collections
Imports System.Collections.Generic
Imports System.IO

Namespace System.Management

    Public Class SelectQuery
        Friend m_strClassName As String

        Public Sub New(ByVal className As String)
            m_strClassName = className
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Protected m_objQuery As SelectQuery

        Public Sub New(ByVal query As SelectQuery)
            m_objQuery = query
        End Sub

#Region " - FUNCTIONS - "
        ''' <summary>
        ''' Reads this machine's objects of the query's class at each call
        ''' </summary>
        Public Function [Get]() As ManagementObjectCollection
            Dim lstObjects As New List(Of ManagementObject)
            Select Case If(m_objQuery.m_strClassName, "").ToLowerInvariant()
                Case "win32_processor" : ReadProcessors(lstObjects)
                Case "win32_videocontroller" : ReadVideoControllers(lstObjects)
                Case "win32_diskdrive" : ReadDiskDrives(lstObjects)
            End Select
            Return New ManagementObjectCollection(lstObjects)
        End Function

        ''' <summary>
        ''' One processor per physical id in /proc/cpuinfo (WMI counts sockets, not cores)
        ''' </summary>
        Protected Shared Sub ReadProcessors(ByVal lstObjects As List(Of ManagementObject))
            Dim lstIDs As New List(Of String)
            Dim strVendor As String = Nothing, strName As String = Nothing, strID As String = "0"
            For Each strLine As String In (ReadValue("/proc/cpuinfo") & vbLf & vbLf).Split(ControlChars.Lf)
                Dim intPos As Integer = strLine.IndexOf(":"c)
                If intPos >= 0 Then
                    Dim strValue As String = strLine.Substring(intPos + 1).Trim()
                    Select Case strLine.Substring(0, intPos).Trim()
                        Case "vendor_id" : strVendor = strValue
                        Case "model name" : strName = strValue
                        Case "physical id" : strID = strValue
                    End Select
                ElseIf strLine.Trim() = "" Then
                    ' A blank line ends one logical processor's block
                    If (strVendor IsNot Nothing OrElse strName IsNot Nothing) AndAlso Not lstIDs.Contains(strID) Then
                        lstIDs.Add(strID)
                        lstObjects.Add(New ManagementObject("Manufacturer", strVendor, "Name", strName))
                    End If
                    strVendor = Nothing : strName = Nothing : strID = "0"
                End If
            Next
        End Sub

        ''' <summary>
        ''' PCI devices of display class 0x03xxxx: driver and vendor:device id, and the VRAM where the driver tells it
        ''' </summary>
        Protected Shared Sub ReadVideoControllers(ByVal lstObjects As List(Of ManagementObject))
            If Not Directory.Exists("/sys/bus/pci/devices") Then Return
            For Each strDir As String In Directory.GetDirectories("/sys/bus/pci/devices")
                If Not If(ReadValue(Path.Combine(strDir, "class")), "").StartsWith("0x03") Then Continue For
                Dim strDriver As String = "", strPciID As String = ""
                For Each strLine As String In If(ReadValue(Path.Combine(strDir, "uevent")), "").Split(ControlChars.Lf)
                    If strLine.StartsWith("DRIVER=") Then strDriver = strLine.Substring(7).Trim()
                    If strLine.StartsWith("PCI_ID=") Then strPciID = strLine.Substring(7).Trim()
                Next
                Dim objRAM As Object = Nothing
                Dim lngRAM As ULong
                If ULong.TryParse(ReadValue(Path.Combine(strDir, "mem_info_vram_total")), lngRAM) Then objRAM = lngRAM
                lstObjects.Add(New ManagementObject("VideoProcessor", (strDriver & " " & strPciID).Trim(), "AdapterRAM", objRAM))
            Next
        End Sub

        ''' <summary>
        ''' Block devices backed by a device (so no loop, ram, zram or device-mapper), optical drives left out.
        ''' Linux keeps no cylinders or heads, so those stay Nothing.
        ''' </summary>
        Protected Shared Sub ReadDiskDrives(ByVal lstObjects As List(Of ManagementObject))
            If Not Directory.Exists("/sys/block") Then Return
            For Each strDir As String In Directory.GetDirectories("/sys/block")
                Dim strName As String = Path.GetFileName(strDir)
                If strName.StartsWith("loop") OrElse strName.StartsWith("ram") OrElse strName.StartsWith("sr") Then Continue For
                If Not Directory.Exists(Path.Combine(strDir, "device")) Then Continue For
                Dim lngSectors512 As ULong, intBlock As Integer
                Dim objSize As Object = Nothing, objSectors As Object = Nothing
                If ULong.TryParse(ReadValue(Path.Combine(strDir, "size")), lngSectors512) Then
                    ' /sys/block/<disk>/size counts 512-byte units whatever the disk's own sector size
                    If Not Integer.TryParse(ReadValue(Path.Combine(strDir, "queue/logical_block_size")), intBlock) OrElse intBlock <= 0 Then intBlock = 512
                    objSize = lngSectors512 * 512UL
                    objSectors = lngSectors512 * 512UL \ CULng(intBlock)
                End If
                lstObjects.Add(New ManagementObject("Model", ReadValue(Path.Combine(strDir, "device/model")), "Size", objSize,
                                                    "TotalCylinders", Nothing, "TotalHeads", Nothing, "TotalSectors", objSectors))
            Next
        End Sub

        ''' <summary>
        ''' A file's trimmed text, or Nothing where it cannot be read or is empty
        ''' </summary>
        Protected Shared Function ReadValue(ByVal strPath As String) As String
            Try
                Dim strText As String = File.ReadAllText(strPath).Trim()
                If strText <> "" Then Return strText
            Catch ex As Exception
            End Try
            Return Nothing
        End Function
#End Region
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable(Of ManagementObject)
        Protected m_lstObjects As List(Of ManagementObject)

        Friend Sub New(ByVal lstObjects As List(Of ManagementObject))
            m_lstObjects = lstObjects
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
            Return m_lstObjects.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstObjects.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Protected m_dicValues As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Takes property name / value pairs
        ''' </summary>
        Friend Sub New(ByVal ParamArray arrPairs() As Object)
            For intI As Integer = 0 To arrPairs.Length - 2 Step 2
                m_dicValues(CStr(arrPairs(intI))) = arrPairs(intI + 1)
            Next
        End Sub

        ''' <summary>
        ''' The property's value, Nothing where this machine has none; a name the class lacks throws as in WMI
        ''' </summary>
        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            If Not m_dicValues.ContainsKey(propertyName) Then Throw New ArgumentException("Not found", propertyName)
            Return m_dicValues(propertyName)
        End Function
    End Class

End Namespace
