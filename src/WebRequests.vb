Imports System.IO
Imports System.Net
Public Class WebRequests
#Region "Enum"

    Public Enum ERequestType As Integer
        ForUpdate = 0
        ForHashFromServer1 = 1
        ForHashFromServer2 = 2
        ForGetRadioUrl = 3
    End Enum
#End Region

#Region "Variable"
    ''' <summary>
    ''' Sent in the User-Agent of hash requests. It defaults to empty until the property is set.
    ''' </summary>
    Protected m_strInstallID As String = ""
    ''' <summary>
    ''' Form whose cursor shows a wait state during blocking requests. GetUpdateInfo and GetUIAH
    ''' dereference it, so it must be set.
    ''' </summary>
    Protected m_objForm As Form = Nothing
#End Region

#Region "Server URL"
    Private Const strUpdateUrl As String = "http://updates.example/update/update.php?ver=pro"
    ''' <summary>
    ''' The user PIN is appended directly after "id=" by ConnectToServer without any encoding.
    ''' </summary>
    Private Const strCheckRegUrl1 As String = "http://updates.example/userpro/user.php?id="
    Private Const strCheckRegUrl2 As String = "http://server2.example/radioclicker/userpro/user.php?id="
    Private Const strRadioData As String = "http://updates.example/update/radiodata.php?ver=pro"
#End Region


    Private Const m_cstrRemoteNewFilePath As String = "http://updates.example/update/exe/newpro.exe"

    Public Sub New(ByRef objForm As Form)
        MainForm = objForm
    End Sub

    Public Property InstallID() As String
        Set(ByVal value As String)
            m_strInstallID = value
        End Set
        Get
            Return m_strInstallID
        End Get
    End Property

    Public Property MainForm() As Form
        Protected Set(ByVal value As Global.System.Windows.Forms.Form)
            m_objForm = value
        End Set
        Get
            Return m_objForm
        End Get
    End Property

    Public Function GetUpdateInfo(ByRef strPIN As String, ByRef strIDINST As String) As String
        Dim strResult As String

        MainForm.Cursor = Cursors.WaitCursor

        strResult = ConnectToServer(ERequestType.ForUpdate, strUpdateUrl, strPIN, strIDINST)

        MainForm.Cursor = Cursors.Default

        Return strResult
    End Function

    ''' <summary>
    ''' Only the two hash request types connect. Any other value returns an empty string, which
    ''' GetWebInfo reports as RegFileIsNotPresented. ConnectToServer never throws, so the cursor is
    ''' always restored.
    ''' </summary>
    Public Function GetUIAH(ByRef eServerNumber As ERequestType, ByRef strPIN As String) As String
        Dim strResult As String = ""

        MainForm.Cursor = Cursors.WaitCursor

        Select Case eServerNumber
            Case ERequestType.ForHashFromServer1
                strResult = ConnectToServer(eServerNumber, strCheckRegUrl1, strPIN, InstallID)
            Case ERequestType.ForHashFromServer2
                strResult = ConnectToServer(eServerNumber, strCheckRegUrl2, strPIN, InstallID)
        End Select

        MainForm.Cursor = Cursors.Default

        Return strResult
    End Function

    Public Function GetRadioUrl() As String
        Dim strResult As String

        strResult = ConnectToServer(ERequestType.ForGetRadioUrl, strRadioData, "", "")

        Return strResult
    End Function

    ''' <summary>
    ''' Builds the URL from the base, the PIN and a random sid, sends a GET and returns the whole
    ''' UTF-8 body. Any failure returns "error": a timeout after 30 seconds, a connection failure,
    ''' or an error status that makes GetResponse throw.
    ''' </summary>
    Private Function ConnectToServer(ByVal eServerNumber As ERequestType, ByVal strServUrl As String, ByVal strUserPIN As String, ByVal strUserINSTID As String) As String
        Dim strText2Return As String = ""
        Dim srRegPage As System.IO.StreamReader = Nothing
        Dim strRequestSID As String = ""

        Try
            Randomize()
            ' Rnd lies in [0,1), so sid ranges from 100 to 1000099. Together with the no-cache
            ' policy, each request gets a distinct URL.
            strRequestSID = "&sid=" & CInt(Int(1000000 * Rnd() + 100))
            Dim request As HttpWebRequest = CType(WebRequest.Create(strServUrl & strUserPIN & strRequestSID), HttpWebRequest)
            Dim cachePolicy As System.Net.Cache.HttpRequestCachePolicy = New System.Net.Cache.HttpRequestCachePolicy(System.Net.Cache.HttpRequestCacheLevel.NoCacheNoStore)

            Select Case eServerNumber
                Case ERequestType.ForHashFromServer1
                    ' Each hash server has its own credentials, while update and radio requests
                    ' use the default credentials.
                    request.Credentials = New NetworkCredential("SERVER1_USER", "SERVER1_PASSWORD")
                Case ERequestType.ForHashFromServer2
                    request.Credentials = New NetworkCredential("SERVER2_USER", "SERVER2_PASSWORD")
                Case ERequestType.ForUpdate
                    request.Credentials = CredentialCache.DefaultCredentials
                Case ERequestType.ForGetRadioUrl
                    request.Credentials = CredentialCache.DefaultCredentials
            End Select

            request.CachePolicy = cachePolicy
            request.Timeout = 30000
            request.Method = "GET"
            request.ContentType = "application/x-www-form-urlencoded"
            request.CookieContainer = New CookieContainer()
            ' The User-Agent carries the application title and version plus the PIN and install ID
            ' in brackets.
            request.UserAgent = My.Application.Info.Title & " " & My.Application.Info.Version.ToString & " [" & strUserPIN & "]-[" & strUserINSTID & "]"

            Dim response As HttpWebResponse = request.GetResponse
            Dim objEncoding = System.Text.Encoding.GetEncoding("UTF-8")
            ' Obtain a response stream.
            srRegPage = New System.IO.StreamReader(response.GetResponseStream(), objEncoding)
            ' Read the whole contents and return as a string.
            strText2Return = srRegPage.ReadToEnd()
            ' Close response stream.
            response.Close()
            ' Close reader.
            srRegPage.Close()

        Catch
            If srRegPage IsNot Nothing Then srRegPage.Close()
            strText2Return = "error"
        End Try

        Return strText2Return
    End Function

    Public Function GetNewFilePath() As String
        Return m_cstrRemoteNewFilePath
    End Function
End Class
