''' <summary>
''' Form offering two choices, each passing a web address to the main form's GoToLink and then
''' closing itself. The caller must set m_objFrmMain before either is clicked, as neither handler
''' checks it for Nothing.
''' </summary>
Public Class frmNoReg
    Public m_objFrmMain As RCPRO.frmMain = Nothing

    Private Sub frmNoReg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.Title
    End Sub

    Private Sub frmNoReg_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Activating whenever the form becomes visible brings it to the front and gives it focus
        ' each time it is shown.
        If Me.Visible = True Then
            Me.Activate()
        End If
    End Sub

    Private Sub btnGetLite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetLite.Click
        Me.m_objFrmMain.GoToLink("http://vendor.example/download-radio/", True)
        Me.Close()
    End Sub

    Private Sub lnkGetSupport_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkGetSupport.LinkClicked
        Me.m_objFrmMain.GoToLink("http://vendor.example/contacts", True)
        Me.Close()
    End Sub
End Class
