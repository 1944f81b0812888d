Imports System.Runtime.InteropServices
Imports System.Text

Public Class Registration


#Region "Region API external function"
    ''' <summary>
    ''' The ANSI GetEnvironmentVariable import is the only channel to the licensing layer. Each WL*
    ''' method passes one special variable name. It reads the answer either from the StringBuilder
    ''' buffer or from the integer return value.
    ''' </summary>
    Public Declare Function GetEnvironmentVariable Lib "kernel32.dll" Alias "GetEnvironmentVariableA" (ByVal lpName As String, ByVal lpBuffer As System.Text.StringBuilder, ByVal nSize As Integer) As Integer
#End Region

    ''' <summary>
    ''' Set once by the constructor. GetWebInfo uses it to fetch the registration hash string from
    ''' the first or second server.
    ''' </summary>
    Protected m_objGetServerData As WebRequests

    Public Sub New(ByVal objGetServerData As WebRequests)
        m_objGetServerData = objGetServerData
    End Sub
#Region "Public enum"
    ''' <summary>
    ''' Result codes returned by CheckRegKey, MakeRegistration and GetWebInfo. RegAppFalse is the
    ''' generic failure. The values from 500 upward tell which MakeRegistration step rejected the
    ''' key.
    ''' </summary>
    Public Enum ERegApp As Integer
        RegAppFalse = 0
        RegAppSuccess = 1
        LicenseIsBlocked = 100
        AccessBlocked = 200
        RegFileIsNotPresented = 250
        ActivationKeyIsNotValid = 500
        ActivationLicenseIsNotValid = 510
        ActivationDataIsNotValid = 520
        IsWinLicenseValid = 530
        WinLicenseFileIsNotCreated = 540
    End Enum
#End Region

#Region "Region Private enum"

    ''' <summary>
    ''' Bit flags that can be ORed together to pick hardware ID sections. For example, CPUID Or
    ''' BIOSID Or HDDID is &amp;H7, which selects the first three sections.
    ''' </summary>
    Protected Enum EHardwareIDSection As UInt32
        CPUID = &H1
        BIOSID = &H2
        HDDID = &H4
        MACID = &H8
        WINLICENSEID = &H10
    End Enum
#End Region

#Region "Variable"
    ''' <summary>
    ''' Splits the server hash into two parts. Part 0 must equal the key's hash text, and part 1 is
    ''' the license key passed to the WL key check and install calls.
    ''' </summary>
    Protected Const m_strSeparator As String = "#"
    Protected Const m_intStringBuilderSize As Integer = 2048
    ''' <summary>
    ''' Every WL* method replaces this with a new StringBuilder, so its contents belong only to the
    ''' most recent call.
    ''' </summary>
    Protected m_bufferVarValue As StringBuilder
    ''' <summary>
    ''' Cached server response. GetWebInfo queries the servers only while this is empty or "error",
    ''' so one good answer is reused by later calls on the same instance.
    ''' </summary>
    Protected m_strHash As String = ""
    Protected m_strTemp As String = ""
    ''' <summary>
    ''' Filled by IsActivationKeyValid as "id" or "id-ext". It is sent to the server as the PIN, and
    ''' CheckRegKey compares it with WLRegUserID.
    ''' </summary>
    Protected m_strUserID As String = ""
    ''' <summary>
    ''' Separator of the hardware ID string. GetValueFromHardwareID only accepts IDs with exactly
    ''' eight parts.
    ''' </summary>
    Protected Const m_chrSplit As Char = "-"c
#End Region

#Region "Check/Setup Registration Code"
    ''' <summary>
    ''' Verifies an already installed registration. The key must decode on this machine, the
    ''' licensing status must be registered, and the server hash must be available. The hash's first
    ''' part must equal the key's GetHashCode as uppercase hex with at least four digits. The
    ''' installed user ID must equal the decoded one. Server failures return GetWebInfo's code;
    ''' every other mismatch returns RegAppFalse.
    ''' </summary>
    Public Function CheckRegKey(ByVal strKey As String) As ERegApp
        Dim intResult As ERegApp = ERegApp.RegAppFalse
        Dim arrSplit() As String

        ' This must run first because it fills m_strUserID, which GetWebInfo sends and the last
        ' comparison uses.
        If Not IsActivationKeyValid(strKey) Then Return intResult

        If Not WLGetStatus() = ERegStatus.wlIsRegistered Then Return intResult
        intResult = GetWebInfo()
        If Not intResult = ERegApp.RegAppSuccess Then Return intResult

        ' Reset so that GetWebInfo's success code is not returned by any of the later failing
        ' checks.
        intResult = ERegApp.RegAppFalse
        arrSplit = Split(m_strHash, m_strSeparator)
        ' The hash must contain exactly one "#". For example, "ABCD#KEY" gives two parts, while
        ' text with no separator or with two separators fails.
        If Not arrSplit.Length = 2 Then Return intResult

        m_strTemp = arrSplit(0).Trim
        If Not (m_strTemp.CompareTo(strKey.GetHashCode.ToString("X4")) = 0) Then Return intResult

        ' WLRegUserID returns the second comma field of the license info with "#" removed.
        m_strTemp = WLRegUserID()
        'check are user id is exist
        If Not (m_strUserID.CompareTo(m_strTemp) = 0) Then Return intResult
        Return ERegApp.RegAppSuccess
    End Function
#End Region

#Region "Check Activation Key "
    '1 step
    Public Function IsActivationKeyValid(ByVal strActivationKey As String) As Boolean
        ' Decodes the key against this machine's hardware ID. It returns True only when decoding
        ' succeeds and yields a user ID above zero. m_strUserID is cleared first and again on any
        ' exception, so a failed call always leaves it empty.
        Dim bResult As Boolean = False
        Dim strHardwareID As String
        Dim intUserID As Integer
        Dim intUserIDExt As Integer
        Try
            m_strUserID = ""
            strHardwareID = WLGetHardwareID()
            If (Not String.IsNullOrEmpty(strActivationKey)) And (Not String.IsNullOrEmpty(strHardwareID)) Then
                'get user id
                intUserID = 0
                intUserIDExt = 0
                If (GetUserIDFromActivationKey(strActivationKey, strHardwareID, intUserID, intUserIDExt)) Then
                    If (intUserID > 0) Then
                        m_strUserID = intUserID.ToString()
                        ' The extension is appended only when positive. For example, ID 1234 with
                        ' extension 5 gives "1234-5", while extension 0 gives "1234".
                        If (intUserIDExt > 0) Then
                            m_strUserID = String.Format("{0}-{1}", intUserID, intUserIDExt)
                        End If
                        bResult = True
                    End If
                End If
            End If
        Catch ex As Exception
            m_strUserID = ""
            bResult = False
        End Try
        Return bResult
    End Function
#End Region

#Region "Do Registration" ' public function with security activity interface
    ''' <summary>
    ''' Runs the full activation in order: decode the key, fetch the server hash, match the hash's
    ''' first part to the key's hash, check the second part as a license key, then install it. Each
    ''' failed step returns its own ERegApp code. strKey is never changed despite ByRef.
    ''' </summary>
    Public Function MakeRegistration(ByRef strKey As String) As ERegApp
        Dim intResult As ERegApp = ERegApp.RegAppFalse
        Dim arrSplit() As String
        Try
            If IsActivationKeyValid(strKey) Then
                '2 step
                intResult = GetWebInfo()
                ' Exit Try falls through to the final Return, so AccessBlocked or
                ' RegFileIsNotPresented reaches the caller unchanged.
                If Not intResult = ERegApp.RegAppSuccess Then Exit Try

                intResult = ERegApp.RegAppFalse
                arrSplit = Split(m_strHash, m_strSeparator)
                If arrSplit.Length = 2 Then
                    m_strTemp = arrSplit(0).Trim
                    'check is hash a serial number is correct
                    If (m_strTemp.CompareTo(strKey.GetHashCode.ToString("X4")) = 0) Then
                        ' The second hash part is the license key handed to the check and install
                        ' calls.
                        m_strTemp = arrSplit(1).Trim
                        '4 step
                        If WLRegNormalKeyCheck(m_strTemp) Then
                            '5 step
                            If WLRegInstallKey(m_strTemp) Then
                                Return ERegApp.RegAppSuccess
                            Else
                                Return ERegApp.WinLicenseFileIsNotCreated
                            End If
                        Else
                            ' Returned when WLRegNormalKeyCheck rejects the key taken from the
                            ' server hash.
                            Return ERegApp.IsWinLicenseValid
                        End If
                    Else
                        Return ERegApp.ActivationLicenseIsNotValid
                    End If
                Else
                    Return ERegApp.ActivationDataIsNotValid
                End If
            Else
                Return ERegApp.ActivationKeyIsNotValid
            End If
        Catch ex As Exception
            ' Any exception in the steps above ends as RegAppFalse.
            intResult = ERegApp.RegAppFalse
        End Try
        Return intResult
    End Function
#End Region

#Region "Server connection"
    ''' <summary>
    ''' Fills m_strHash from server 1 and, if that gives empty text or "error", from server 2.
    ''' ConnectToServer returns "error" for any exception, which maps to AccessBlocked. An empty
    ''' reply maps to RegFileIsNotPresented. Any other text counts as success without checking its
    ''' format.
    ''' </summary>
    Protected Function GetWebInfo() As ERegApp
        Dim intRes As ERegApp = ERegApp.RegAppFalse

        If String.IsNullOrEmpty(m_strHash) Or (m_strHash.CompareTo("error") = 0) Then
            m_strHash = m_objGetServerData.GetUIAH(WebRequests.ERequestType.ForHashFromServer1, m_strUserID)
            If String.IsNullOrEmpty(m_strHash) Or (m_strHash.CompareTo("error") = 0) Then
                m_strHash = m_objGetServerData.GetUIAH(WebRequests.ERequestType.ForHashFromServer2, m_strUserID)
            End If
        End If
        If (m_strHash.CompareTo("error") = 0) Then intRes = ERegApp.AccessBlocked : Return intRes
        If String.IsNullOrEmpty(m_strHash) Then intRes = ERegApp.RegFileIsNotPresented : Return intRes

        Return ERegApp.RegAppSuccess
    End Function
#End Region

#Region "Methods that offers codes similar to WinLicense v1.6"
    '1 step
    Protected Function GetUserIDFromActivationKey(ByVal strActivationKey As String, ByVal strHardwareID As String, ByRef intUserID As Integer, ByRef intUserIDExt As Integer) As Boolean
        ' Removes dashes, checks the two-character CRC, then derives an XOR shift from the hash of
        ' the joined CPU, BIOS and HDD sections. The character at index 2 chooses the layout
        ' length of 15 or 8. Any short key or non-hex text throws inside the Try and yields False.
        Dim bResult As Boolean = False
        Dim strInfo As String = ""
        Dim intUserIDLength As Integer = 15 'default value
        Dim intUserIDExtLength As Integer = 1 'default value
        Dim intIDShift As Integer = 0

        Try
            'getting hardware id number
            strInfo = strActivationKey.Replace("-", "")

            'checking activation key CRC
            If Not CheckCRCRegKey(strInfo) Then Return bResult

            'getting CPU, BIOS and HDD id
            intIDShift = GetValueFromHardwareID(strHardwareID, EHardwareIDSection.CPUID Or EHardwareIDSection.BIOSID Or EHardwareIDSection.HDDID).GetHashCode

            ' IsKeyStatusOdd tests the character at index 2, the first one after the CRC prefix.
            If IsKeyStatusOdd(strInfo) Then
                intUserIDLength = 15 'if it is yes then extended code is available
                intUserIDExtLength = 1 'length of user ID extended
            Else
                intUserIDLength = 8 'if it is not extended code
                intUserIDExtLength = 1 'length of user ID extended
            End If

            ' Reused as a length: the single decimal digit just before the user ID field gives its
            ' hex width. For example, in the short layout a "3" at index 7 means three hex digits
            ' are read from index 8.
            intUserIDExtLength = Convert.ToInt32(strInfo.Substring(intUserIDLength - intUserIDExtLength, intUserIDExtLength))

            intUserID = Convert.ToInt32(strInfo.Substring(intUserIDLength, intUserIDExtLength), 16)
            ' XOR with the hardware hash ties the user ID to this machine. On other hardware the
            ' shift differs, so the decoded ID changes.
            intUserID = intUserID Xor intIDShift

            ' The extension is always the two hex characters at indices 3 and 4, whichever layout
            ' applies.
            intUserIDExt = Convert.ToInt32(strInfo.Substring(3, 2), 16)

            bResult = True
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Needs at least 25 characters, otherwise Substring throws. Characters 2 to 24 are hashed, and
    ''' the first two characters of the hash's uppercase hex must equal the key's first two. For
    ''' example, a hash shown as "1A2B3C4D" requires the key to start with "1A". The comparison is
    ''' case-sensitive.
    ''' </summary>
    Protected Function CheckCRCRegKey(ByRef strKey As String) As Boolean
        Dim bResult As Boolean = False
        Dim strKeyInfo As String = ""
        Dim strKeyCRC As String = ""

        strKeyInfo = strKey.Substring(2, 23)

        strKeyCRC = strKeyInfo.GetHashCode.ToString("X2").Substring(0, 2).ToUpper

        strKeyInfo = strKey.Substring(0, 2)

        If Not (strKeyInfo.CompareTo(strKeyCRC) = 0) Then Return bResult

        bResult = True

        Return bResult
    End Function

    ''' <summary>
    ''' Convert.ToInt32 on a Char gives its character code, not its digit value. For example, "3"
    ''' (code 51) and "A" (65) are odd, while "B" (66) is even. Strings too short for the index
    ''' return False.
    ''' </summary>
    Protected Function IsKeyStatusOdd(ByRef strKey As String, Optional ByVal intIndex As Integer = 2) As Boolean
        Dim bResult As Boolean = False
        Dim intValue As Integer = 0

        If Not String.IsNullOrEmpty(strKey) And strKey.Length > intIndex Then
            intValue = Convert.ToInt32(strKey(intIndex))
            bResult = Convert.ToBoolean(intValue Mod 2)
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Rebuilds the requested sections in a fixed order. BIOS, HDD and MAC each span two dash parts
    ''' and are rejoined with "-". For example, "A-B-C-D-E-F-G-H" with CPU, BIOS and HDD selected
    ''' gives "A-B-C-D-E". Any part count other than eight returns an empty string.
    ''' </summary>
    Protected Function GetValueFromHardwareID(ByVal strHardwareID As String, ByVal eIDSection As EHardwareIDSection) As String
        Dim arrInfo() As String
        Dim strInfo As String = ""
        Dim strCPUID As String = ""
        Dim strBIOSID As String = ""
        Dim strHDDID As String = ""
        Dim strMACID As String = ""
        Dim strWINLICENSEID As String = ""

        arrInfo = strHardwareID.Split(m_chrSplit)
        If Not arrInfo.Length = 8 Then Return strInfo

        strCPUID = arrInfo(0)

        strBIOSID = String.Format("{0}{1}{2}", arrInfo(1), m_chrSplit, arrInfo(2))
        strHDDID = String.Format("{0}{1}{2}", arrInfo(3), m_chrSplit, arrInfo(4))
        strMACID = String.Format("{0}{1}{2}", arrInfo(5), m_chrSplit, arrInfo(6))

        strWINLICENSEID = arrInfo(7)

        CheckHardwareIDValue(strInfo, eIDSection, EHardwareIDSection.CPUID, strCPUID)
        CheckHardwareIDValue(strInfo, eIDSection, EHardwareIDSection.BIOSID, strBIOSID)
        CheckHardwareIDValue(strInfo, eIDSection, EHardwareIDSection.HDDID, strHDDID)
        CheckHardwareIDValue(strInfo, eIDSection, EHardwareIDSection.MACID, strMACID)
        CheckHardwareIDValue(strInfo, eIDSection, EHardwareIDSection.WINLICENSEID, strWINLICENSEID)
        Return strInfo
    End Function

    Protected Sub CheckHardwareIDValue(ByRef strResult As String, ByVal eIDSection As EHardwareIDSection, ByVal eIDReference As EHardwareIDSection, ByVal strValue As String)
        Dim strTempInfo As String = strResult

        ' A nonzero AND of the flags converts to True, so each section is appended only when its
        ' bit is requested, with "-" between appended sections.
        If (eIDSection And eIDReference) Then
            If strResult.Length > 0 Then strTempInfo = strResult & "-"
            'adding the section id
            strTempInfo &= strValue
        End If
        strResult = strTempInfo
    End Sub
#End Region

#Region "Windows Environment Functions"
    ' winlicense functions
    Public Function WLGetHardwareID() As String
        ' Returns an empty string when the variable yields nothing, which IsActivationKeyValid
        ' treats as failure.
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)
        GetEnvironmentVariable("WLHardwareGetID", m_bufferVarValue, m_intStringBuilderSize)
        Return m_bufferVarValue.ToString
    End Function

    Public Function WLGetStatus() As ERegStatus
        Dim intResult As Integer = 0
        Dim wlStatus As ERegStatus
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)
        wlStatus = ERegStatus.wlInvalidLicense
        intResult = GetEnvironmentVariable("WLRegGetStatus", m_bufferVarValue, m_intStringBuilderSize)
        Try
            ' The string converts implicitly to the enum, so "1" becomes wlIsRegistered.
            ' Non-numeric text throws and falls back to wlInvalidLicense.
            wlStatus = m_bufferVarValue.ToString
        Catch ex As Exception
            wlStatus = ERegStatus.wlInvalidLicense
        End Try
        Return wlStatus
    End Function

    Enum ERegStatus As Short
        wlIsTrial = 0
        wlIsRegistered = 1
        wlInvalidLicense = 2
        wlInvalidHardwareLicense = 3
        wlNoMoreHwdChanges = 4
        wlLicenseExpired = 5
        wlInvalidCountryLicense = 6
        wlLicenseStolen = 7
        wlWrongLicenseExp = 8
        wlWrongLicenseHardware = 9
        wlNoMoreInstancesAllowedwhen = 12
        wlNetworkNoServerRunning = 13
    End Enum

    Public Function WLRegName() As String
        Dim arrSplit() As String
        Dim strResult As String = ""
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)
        ' The ReDim is replaced by Split's array. The license info has comma fields, with the name
        ' first, the user ID second and the custom info third. There is no Try here, so too few
        ' fields throw to the caller.
        ReDim arrSplit(3)
        GetEnvironmentVariable("WLRegGetLicenseInfo", m_bufferVarValue, m_intStringBuilderSize)
        arrSplit = m_bufferVarValue.ToString.Split(",")
        strResult = arrSplit(0).Trim
        Return strResult
    End Function

    Public Function WLRegUserID() As String
        Dim arrSplit() As String
        Dim strResult As String = ""
        ReDim arrSplit(3)
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)
        GetEnvironmentVariable("WLRegGetLicenseInfo", m_bufferVarValue, m_intStringBuilderSize)
        arrSplit = m_bufferVarValue.ToString.Split(",")
        strResult = arrSplit(1)
        strResult = strResult.Replace(m_strSeparator, "").Trim
        Return strResult
    End Function

    Public Function WLRegCustomInfo() As String()
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)
        Dim arrSeparated(3) As String
        Dim arrInfo() As String
        GetEnvironmentVariable("WLRegGetLicenseInfo", m_bufferVarValue, m_intStringBuilderSize)
        arrSeparated = m_bufferVarValue.ToString.Split(",")
        ' The "%" appended before splitting makes the last element always empty. For example,
        ' custom info "a%b" becomes "a%b%", which splits to {"a","b",""}.
        m_strTemp = arrSeparated(2).Trim.Replace(m_strSeparator, "").Trim & "%"

        arrInfo = m_strTemp.Split("%")
        Return arrInfo
    End Function

    Protected Function WLRegNormalKeyCheck(ByRef strKey As String) As Boolean
        Dim intResult As Integer = 0
        Dim bResult As Boolean = False
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)
        ' The key goes in as the buffer's starting contents. Success is a return value of exactly
        ' 1, and any other value means the key is rejected.
        m_bufferVarValue.Append(strKey)
        intResult = GetEnvironmentVariable("WLRegNormalKeyCheck", m_bufferVarValue, m_intStringBuilderSize)
        If intResult = 1 Then bResult = True
        Return bResult
    End Function

    Protected Function WLRegInstallKey(ByRef strKey As String) As Boolean
        Dim intResult As Integer = 0
        Dim bResult As Boolean = False
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)
        ' Same protocol as WLRegNormalKeyCheck, but asks for the key to be written to the license
        ' file.
        m_bufferVarValue.Append(strKey)
        intResult = GetEnvironmentVariable("WLRegNormalKeyInstallToFile", m_bufferVarValue, m_intStringBuilderSize)
        If intResult = 1 Then bResult = True
        Return bResult
    End Function

    Public Function WLDaysLeft() As Integer

        Dim intResult As Integer
        Dim intDaysLeft As Integer = -1
        intResult = 0
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)

        intResult = GetEnvironmentVariable("WLRegDaysLeft", m_bufferVarValue, m_intStringBuilderSize)
        Try
            ' Returns -1 when the reply is not a whole number, including an empty reply.
            intDaysLeft = Convert.ToInt32(m_bufferVarValue.ToString)
        Catch ex As Exception
            intDaysLeft = -1
        End Try
        Return intDaysLeft
    End Function

    Public Function WLRegExpirationDate() As String
        Dim intResult As Integer = 0
        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)

        Dim arrSplit() As String

        Dim strMonth As String
        Dim strDay As String
        Dim strYear As String
        Dim strNewDate As String

        intResult = GetEnvironmentVariable("WLRegExpirationDate", m_bufferVarValue, m_intStringBuilderSize)

        Try
            ' Expects at least four "/" fields. Field 0 is ignored, and fields 1, 2 and 3 become
            ' day, month and year. Single digits are zero-padded, so "x/7/9/y" gives "07.09.y".
            ' Fewer fields return an empty string.
            arrSplit = m_bufferVarValue.ToString.Split("/")
            strDay = arrSplit(1).Trim
            strMonth = arrSplit(2).Trim
            strYear = arrSplit(3).Trim

            If strDay.Length = 1 Then
                strDay = "0" & strDay
            End If

            If strMonth.Length = 1 Then
                strMonth = "0" & strMonth
            End If

            strNewDate = strDay & "." & strMonth & "." & strYear
        Catch ex As Exception
            strNewDate = ""
        End Try
        Return strNewDate
    End Function

    Public Function WLRestartApplication() As Integer
        Dim intResult As Integer = 0
        ' Application.Restart shuts down this instance and starts a new one. The 0 returned is
        ' fixed.
        Application.Restart()
        Return intResult
    End Function

    Public Function WLRegRemoveCurrentKey() As Integer
        Dim intResult As Integer = 0

        m_bufferVarValue = New StringBuilder(m_intStringBuilderSize)
        intResult = GetEnvironmentVariable("WLRegRemoveCurrentKey", m_bufferVarValue, m_intStringBuilderSize)
        Return intResult
    End Function

    ''' <summary>
    ''' Joins the computer info with the extra info. It XORs the ASCII bytes with the UID's ASCII
    ''' bytes and Base64-encodes the result for sending to the web page.
    ''' </summary>
    Public Function MakeWebText(ByRef strCompInfo As String, ByRef strUID As String, ByRef strInfoEx As String) As String
        Dim strInfo As String

        'create info string which wil transmitted to the web page
        strInfo = strCompInfo & strInfoEx

        'Create crypt info comp&userID
        Return Convert.ToBase64String(MakeCryptText(ConvertTextToBytes(strUID), ConvertTextToBytes(strInfo)))
    End Function

    ''' <summary>
    ''' Repeating-key XOR done in place on arrCompInfo, which is also returned. For example, a
    ''' two-byte UID is applied at indices 0,1,0,1,… across the data. An empty UID array makes the
    ''' first access throw when there is any data.
    ''' </summary>
    Protected Function MakeCryptText(ByVal arrUID() As Byte, ByVal arrCompInfo() As Byte) As Byte()
        Dim intUIDIndex As Integer = 0

        For i As Integer = 0 To arrCompInfo.Length - 1
            'Xor two bytes
            arrCompInfo(i) = (CByte(arrCompInfo(i)) Xor arrUID(intUIDIndex))

            intUIDIndex = intUIDIndex + 1

            If intUIDIndex >= arrUID.Length Then intUIDIndex = 0
        Next

        Return arrCompInfo
    End Function

    ''' <summary>
    ''' ASCII encoding replaces characters above 127 with "?", so such text does not round-trip
    ''' through ConvertBytesToText.
    ''' </summary>
    Protected Function ConvertTextToBytes(ByRef strText As String, Optional ByVal bAscii As Boolean = True) As Byte()
        If bAscii Then
            Return System.Text.Encoding.ASCII.GetBytes(strText)
        Else
            Return System.Text.Encoding.Unicode.GetBytes(strText)
        End If
    End Function

    Protected Function ConvertBytesToText(ByRef arrText() As Byte, Optional ByVal bAscii As Boolean = True) As String
        If bAscii Then
            Return System.Text.Encoding.ASCII.GetString(arrText)
        Else
            Return System.Text.Encoding.Unicode.GetString(arrText)
        End If
    End Function

#End Region
End Class
