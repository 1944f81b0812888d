Imports System.Threading

''' <summary>
''' The main window with its own parts in reach of the tests.
''' </summary>
Public Class TestMain
    Inherits RCPRO.frmMain

    Public ReadOnly Property Player As RCPRO.RCPlayer.RPlayer
        Get
            Return m_objPlayer
        End Get
    End Property

    Public ReadOnly Property RadioList As RCPRO.RadioStationList
        Get
            Return m_objRadioList
        End Get
    End Property

    ' True once the start-up steps that follow the window's first showing are done.
    Public m_bStarted As Boolean = False

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        m_bStarted = True
    End Sub
End Class

''' <summary>
''' Each test ends with every window closed.
''' </summary>
Public MustInherit Class WindowTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class

''' <summary>
''' What tests/run.sh sets up: the stub server's data file and a home folder of its own.
''' </summary>
Public Module TestSupport

    Public ReadOnly m_strAppData As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RCPRO")

    ''' <summary>
    ''' Pumps the window messages until the condition holds or the time is up.
    ''' </summary>
    Public Function WaitFor(ByVal funCondition As Func(Of Boolean), Optional ByVal intSeconds As Integer = 20) As Boolean
        Dim dtEnd As DateTime = DateTime.Now.AddSeconds(intSeconds)
        Do Until funCondition()
            If DateTime.Now > dtEnd Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' The version that the stub server's update.php offers.
    ''' </summary>
    Public Sub SetOfferedVersion(ByVal strVersion As String)
        Dim strFile As String = Environment.GetEnvironmentVariable("RCPRO_STUB_DATA")
        File.WriteAllLines(strFile, File.ReadAllLines(strFile).Select(Function(l) If(l.StartsWith("version="), "version=" & strVersion, l)).ToArray())
    End Sub

    ''' <summary>
    ''' Runs the action on the first form of the type shown after this call, from a timer, so that it also works inside a modal loop.
    ''' </summary>
    Public Sub WhenFormOpens(Of T As Form)(ByVal funAction As Action(Of T))
        Dim tmrWatch As New System.Windows.Forms.Timer With {.Interval = 100}
        Dim lstOpen As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        AddHandler tmrWatch.Tick, Sub()
                                      Dim frmFound As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso Not lstOpen.Contains(f))
                                      If frmFound IsNot Nothing Then
                                          tmrWatch.Stop()
                                          funAction(frmFound)
                                      End If
                                  End Sub
        tmrWatch.Start()
    End Sub

    ''' <summary>
    ''' Every control of the form, the nested ones included.
    ''' </summary>
    Public Function AllControls(ByVal ctlTop As Control) As List(Of Control)
        Dim lstControls As New List(Of Control)({ctlTop})
        Dim i As Integer = 0
        Do While i < lstControls.Count
            lstControls.AddRange(lstControls(i).Controls.Cast(Of Control))
            i += 1
        Loop
        Return lstControls
    End Function

    ''' <summary>
    ''' Presses the button with this text on the next message box or input box.
    ''' </summary>
    Public Sub AnswerDialog(ByVal strButton As String, Optional ByVal strInput As String = Nothing, Optional ByVal funNext As Action = Nothing)
        WhenFormOpens(Of Form)(Sub(frmDlg)
                                   Dim lstControls As List(Of Control) = AllControls(frmDlg)
                                   If strInput IsNot Nothing Then lstControls.OfType(Of TextBox)().First().Text = strInput
                                   If funNext IsNot Nothing Then funNext()
                                   lstControls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = strButton).PerformClick()
                               End Sub)
    End Sub

    ''' <summary>
    ''' Starts the main window the way the program does; without bKeepSettings from a first start.
    ''' </summary>
    Public Function StartMain(Optional ByVal bKeepSettings As Boolean = False, Optional ByVal strOfferedVersion As String = "1.0.0") As TestMain
        If Not bKeepSettings AndAlso Directory.Exists(m_strAppData) Then Directory.Delete(m_strAppData, True)
        SetOfferedVersion(strOfferedVersion)
        Dim frmStart As New TestMain
        frmStart.Show()
        WaitFor(Function() frmStart.m_bStarted OrElse frmStart.IsDisposed)
        Return frmStart
    End Function

    ''' <summary>
    ''' Closes every window, the way the user ends the program.
    ''' </summary>
    Public Sub CloseAll()
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            frmOpen.Close()
        Next
        Application.DoEvents()
    End Sub
End Module
