''' <summary>
''' Shows a notice form that takes its caption from the application title and activates itself
''' whenever it becomes visible. It relies on the main form to open the link and to record a
''' dismissal.
''' </summary>
Public Class frmAD
    ''' <summary>
    ''' Must be assigned before the link or the close button is used, since both handlers call into
    ''' it.
    ''' </summary>
    Public m_objFrmMain As frmMain = Nothing

    Private Sub frmAd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.Title
    End Sub

    Private Sub frmAd_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            Call Me.Activate()
        End If
    End Sub

    Private Sub lnkMoreInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkMoreInfo.LinkClicked
        Call m_objFrmMain.GoToLink("http://soft.mail.ru/award/nomination/program/11438", True)
        Call Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If MessageBox.Show("Показать это сообщение при следующем запуске?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            ' Answering No stores the current application version string on the main form, so the
            ' dismissal is tied to this version.
            m_objFrmMain.m_strAdMsgID = My.Application.Info.Version.ToString
        End If

        Call Me.Close()
    End Sub
End Class
