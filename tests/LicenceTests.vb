Imports RCPRO

''' <summary>
''' The licence (it refuses here), the links to the browser, the computer description and the TV window.
''' </summary>
Public Class LicenceTests
    Inherits WindowTests

    ''' <summary>
    ''' Takes the TV window from the main form through volume, pin and pause, then chooses a
    ''' channel, which must close the TV window and bring the main form back with no licence.
    ''' </summary>
    <Fact>
    Public Sub ChoosingATVChannelAsksTheLicenceWhichRefuses()
        Dim frmStart As TestMain = StartMain()
        ' Opening TV hides the main form; the volume label starts at 50, and one step up gives 60,
        ' which also shows in the main form's m_intCurrVol.
        frmStart.btnTV.PerformClick()
        Dim frmTVWin As frmTV = Application.OpenForms.OfType(Of frmTV)().Single()
        Assert.False(frmStart.Visible)
        Assert.Equal(126, frmTVWin.lstChannels.Items.Count)
        Assert.Equal("гр. 50", frmTVWin.lblVolLevel.Values.Text)
        frmTVWin.btnTvVolUp.PerformClick()
        Assert.Equal("гр. 60", frmTVWin.lblVolLevel.Values.Text)
        Assert.Equal(60, frmStart.m_intCurrVol)
        frmTVWin.btnTvShowChLst.PerformClick()
        Assert.False(frmTVWin.pnl_ChannelsList.Visible)
        ' The pin on the window's button strip keeps it on top.
        AllControls(frmTVWin).OfType(Of Button)().Single(Function(b) b.Text = ChrW(&H25B2)).PerformClick()
        Assert.True(frmTVWin.TopMost)
        Assert.False(frmTVWin.ShowInTaskbar)
        frmTVWin.btnTvPause.PerformClick()
        ' StatusInfo is called directly so the status label is refreshed at once; after pause it
        ' must read "остановлено" (stopped).
        frmTVWin.StatusInfo()
        Assert.Equal("остановлено", frmTVWin.lblPlayerStatus.Values.Text)

        Dim bNoRegShown As Boolean = False
        ' The handler is set before the channel is chosen because choosing it is what opens
        ' frmNoReg; closing the dialog in the handler lets the selection finish.
        WhenFormOpens(Of frmNoReg)(Sub(f)
                                       bNoRegShown = True
                                       f.Close()
                                   End Sub)
        frmTVWin.lstChannels.SelectedIndex = 0
        Assert.True(bNoRegShown)
        Assert.True(frmTVWin.IsDisposed)
        Assert.True(frmStart.Visible)
        Assert.False(frmStart.CheckRegValue())
    End Sub

    <Fact>
    Public Sub TheNoLicenceLinksGoToTheBrowser()
        Dim frmStart As TestMain = StartMain()
        ' frmNoReg needs the main form in m_objFrmMain before it is shown, since pressing its link
        ' must show that form again.
        Dim frmDlg As New frmNoReg With {.m_objFrmMain = frmStart}
        frmDlg.Show()
        ' Mono here opens no browser for Process.Start: the program goes on.
        frmDlg.btnGetLite.PerformClick()
        Assert.True(frmDlg.IsDisposed)
        Assert.True(frmStart.Visible)
    End Sub

    <Fact>
    Public Sub AKeyIsAskedAfterTheLicencePageAndRefused()
        Dim frmStart As TestMain = StartMain()
        Dim strPrompt As String = ""
        WhenFormOpens(Of frmNoReg)(Sub(f)
                                       ' In frmNoReg, btnLicInfo leads to a key prompt answered
                                       ' with OK and a key; the nested answer records the title of
                                       ' the next window, the refusal, and dismisses it.
                                       AnswerDialog("OK", "12-3456-7890-ABCD-EF01-2345", Sub()
                                                                                            strPrompt = Application.OpenForms.Cast(Of Form).Last().Text
                                                                                            AnswerDialog("OK")
                                                                                        End Sub)
                                       f.btnLicInfo.PerformClick()
                                   End Sub)
        ' The checks after ShowNoRegDlg rely on the dialog and both answers having run during that
        ' call.
        frmStart.ShowNoRegDlg()
        Assert.Equal("RCPRO", strPrompt)
        Assert.False(frmStart.CheckRegValue())
    End Sub

    <Fact>
    Public Sub TheComputerDescriptionListsThisMachine()
        Dim objPCInfo As New PCInfo()
        Assert.True(objPCInfo.IsReady)
        Dim strText As String = objPCInfo.PCInfoSerialization()
        Assert.Contains("CPUInfo", strText)
        ' Each line is a label padded with spaces, a dash and the value; Memory must equal the
        ' machine's total physical memory.
        Assert.Contains("Memory             - " & My.Computer.Info.TotalPhysicalMemory.ToString, strText)
        Assert.Contains("OSFullName", strText)
        Assert.Contains("AppInfoTitle       - RCPRO", strText)

        ' Before its fields are filled, the description has no OS version, and a failing query gives no value.
        Dim objEmpty As New PCInfoQuery
        Assert.Contains("OSVersion          - -", objEmpty.PCInfoSerialization())
        Assert.Contains("RCPRO", objEmpty.PCInfoCustomSerialize("id", "RCPRO", "1.0"))
        ' GetPropertyValue throws for a name the object lacks, and with no processor found the
        ' collection is empty; either way Query must return an empty string.
        Assert.Equal("", objEmpty.Query("Win32_Processor", "NoSuchProperty"))
    End Sub

    ''' <summary>
    ''' Exposes PCInfo's protected GetVal so one WMI class and property can be queried on their own.
    ''' </summary>
    Private Class PCInfoQuery
        Inherits PCInfo

        Public Sub New()
            MyBase.New(False)
        End Sub

        Public Function Query(ByVal strClass As String, ByVal strValueName As String) As String
            Return GetVal(New System.Management.ManagementObjectSearcher(New System.Management.SelectQuery(strClass)), strValueName)
        End Function
    End Class
End Class
