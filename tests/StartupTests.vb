Imports System.Net
Imports RCPRO

''' <summary>
''' Start-up: the auto-update, the vendor's stream prefix and the ad window.
''' </summary>
Public Class StartupTests
    Inherits WindowTests

    ''' <summary>
    ''' The updater's path sits under the app-data folder, which StartMain deletes unless it is
    ''' asked to keep the settings.
    ''' </summary>
    Private ReadOnly m_strUpdater As String = Path.Combine(m_strAppData, "Updates", "updts.exe")

    <Fact>
    Public Sub ANewerVersionIsDownloadedAndRunAndTheProgramCloses()
        Dim strNews As String = ""
        Dim strDone As String = ""
        Dim lstProgress As New List(Of String)
        ' The hook is registered before StartMain because the update window opens during start-up,
        ' and the timer-driven hook still fires inside a modal loop.
        WhenFormOpens(Of frmUpdate)(Sub(frmUpd)
                                        strNews = frmUpd.tbNews.Text
                                        AddHandler frmUpd.lblPrgs.TextChanged, Sub() lstProgress.Add(frmUpd.lblPrgs.Text)
                                        frmUpd.btnUpdateNow.PerformClick()
                                        ' WaitFor pumps window messages, which lets the download
                                        ' keep running and the progress label keep changing while
                                        ' the test waits.
                                        WaitFor(Function() frmUpd.m_bIsSuccess And frmUpd.btnClose.Enabled)
                                        strDone = frmUpd.btnClose.Text
                                        frmUpd.btnClose.PerformClick()
                                    End Sub)
        Dim frmStart As TestMain = StartMain(False, "1.1.0")

        Assert.Contains("Новая версия 1.1.0", strNews)
        Assert.Equal("Готово", strDone)
        Assert.Contains(lstProgress, Function(s) s.Contains("Выполнено на: 100 %"))
        ' This needs at least one progress value between 0 % and 100 %, so a jump straight to the
        ' end fails the test.
        Assert.Contains(lstProgress, Function(s) s.Contains("Выполнено на: ") And Not s.Contains(": 0 %") And Not s.Contains(": 100 %"))
        Assert.Equal(204800, New FileInfo(m_strUpdater).Length)
        ' StartMain's wait also ends when the window is disposed, so it returns even though the
        ' program closed itself after running the updater.
        Assert.True(frmStart.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheSameVersionDeletesAnOldUpdaterAndTheStartGoesOn()
        Directory.CreateDirectory(Path.GetDirectoryName(m_strUpdater))
        File.WriteAllText(m_strUpdater, "old")
        ' Keeping the settings leaves the planted file in place until start-up, and the default
        ' offered version is "1.0.0".
        Dim frmStart As TestMain = StartMain(True)
        Assert.False(File.Exists(m_strUpdater))
        Assert.True(frmStart.Visible)
        ' The stream prefix from the vendor's server.
        Dim objRadio As RadioStation = frmStart.RadioList.GetRadioStation(New Guid("6f1d3a52-0b1e-4c11-9a01-000000000102"))
        ' This differs from the value in the server-down test, so it shows the prefix came from
        ' the server.
        Assert.Equal("http://radio101.example/pop32", objRadio.GetQualityStationUrl(EStationQuality.Low))
    End Sub

    <Fact>
    Public Sub WithTheServerDownTheStartGoesOn()
        Dim objProxy As IWebProxy = WebRequest.DefaultWebProxy
        ' Requests through this proxy fail. The default proxy is shared by the whole process, so
        ' Finally always restores it.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            Dim frmStart As TestMain = StartMain()
            Assert.True(frmStart.Visible)
            Dim objRadio As RadioStation = frmStart.RadioList.GetRadioStation(New Guid("6f1d3a52-0b1e-4c11-9a01-000000000102"))
            ' This is the prefix used when the server cannot be reached.
            Assert.Equal("http://mms.online.ru/pop32", objRadio.GetQualityStationUrl(EStationQuality.Low))
        Finally
            WebRequest.DefaultWebProxy = objProxy
        End Try
    End Sub

    <Fact>
    Public Sub TheAdShowsUntilItIsDeclined()
        Dim frmStart As TestMain = StartMain()
        Dim frmAdMsg As frmAD = Application.OpenForms.OfType(Of frmAD)().Single()
        Assert.Same(frmStart, frmAdMsg.m_objFrmMain)
        ' Yes keeps it for the next start.
        AnswerDialog("Yes")
        AllControls(frmAdMsg).OfType(Of Button)().Single().PerformClick()
        Assert.True(frmAdMsg.IsDisposed)
        frmStart.Close()

        frmStart = StartMain(True)
        frmAdMsg = Application.OpenForms.OfType(Of frmAD)().Single()
        AnswerDialog("No")
        AllControls(frmAdMsg).OfType(Of Button)().Single().PerformClick()
        ' Declining stores the running assembly's version as the ad ID, and the settings are kept
        ' for the next start.
        Assert.Equal(GetType(frmMain).Assembly.GetName().Version.ToString, frmStart.m_strAdMsgID)
        frmStart.Close()

        frmStart = StartMain(True)
        Assert.Equal(GetType(frmMain).Assembly.GetName().Version.ToString, frmStart.m_strAdMsgID)
        ' With that ID stored, the third start shows no ad window.
        Assert.Empty(Application.OpenForms.OfType(Of frmAD)())
    End Sub
End Class
