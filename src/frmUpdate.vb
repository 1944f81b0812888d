''' <summary>
''' Dialog that starts or cancels a download through the assigned AutoupdateObject. On load it takes
''' its title from the application and its position from m_objFrmMain, so both must be set before
''' showing. One button toggles between starting and cancelling.
''' </summary>
Public Class frmUpdate
    'Автообновление
    Protected m_objAutoupdate As Autoupdate
    Protected m_intErrorStatus As Integer
    Public m_bIsSuccess As Boolean = False

    Public m_objFrmMain As frmMain = Nothing

    Public Property AutoupdateObject() As Autoupdate
        Get
            Return m_objAutoupdate
        End Get
        Set(ByVal Value As Autoupdate)
            m_objAutoupdate = Value
        End Set
    End Property

    'Вход в форму
    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Обновление - " & My.Application.Info.Title

        'Позиция формы
        Me.Left = m_objFrmMain.Left
        Me.Top = m_objFrmMain.Top

    End Sub

    Private Sub frmUpdate_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then Me.Activate()
    End Sub

    'Обновить сейчас
    Private Sub btnUpdateNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateNow.Click
        ' Once started, the caption changes and the next click takes the cancel branch, which also
        ' closes the form.
        If Not AutoupdateObject.IsProgress() Then
            'Запуск обновления
            AutoupdateObject.DownloadStart()
            btnUpdateNow.Text = "Отменить обновление"

            'Блокировка от закрытия
            btnClose.Enabled = False
            ' With Close disabled and no title-bar buttons, the form cannot be closed from its
            ' buttons or title bar while downloading.
            Me.ControlBox = False

            'Показать прогрессбар
            pnlUpdPrgs.Visible = True

        Else
            'Отмена обновления
            AutoupdateObject.DownloadCancel()
            Me.Close()
        End If
    End Sub

    'Закрыть
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
