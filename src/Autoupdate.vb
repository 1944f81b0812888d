Option Explicit On
Option Strict On

Imports System.IO
Imports System.Net

''' <summary>
''' Класс автообновления приложения
''' </summary>
Public Class Autoupdate
#Region "Константы"
  Private Const m_cstrSplitSymbol As Char = "#"c
  Private Const m_cstrAutoupdateFileName As String = "updts.exe"
#End Region
#Region "Переменные класса"
  Private m_objWebClient As WebClient
#End Region
#Region "Объявление переменных"
  Protected m_frmParent As frmMain
  Protected m_objWebRequest As WebRequests
  Protected m_strDirectoryPathName As String = ""
  Protected m_frmProgress As frmUpdate
  Protected m_strTemp As String
#End Region
  ''' <summary>
  ''' Инициализация класса
  ''' </summary>
  ''' <param name="objMainFrm">Объект главной формы</param>
  ''' <param name="objGetServerData">Объект классов с Web-запросами</param>
  Public Sub New(ByRef objMainFrm As frmMain, _
                 ByRef objGetServerData As WebRequests, _
                 ByVal strDirectoryPathName As String)
    m_frmParent = objMainFrm
    m_objWebRequest = objGetServerData
    m_frmProgress = New frmUpdate
    m_frmProgress.m_objFrmMain = objMainFrm
    m_strDirectoryPathName = strDirectoryPathName & System.IO.Path.DirectorySeparatorChar
    ' Проверяем наличие папки, куда помещаем Autoupdate
    Try
      Directory.CreateDirectory(strDirectoryPathName)
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Проверить обновления программы, если они есть, вывести на экран и загрузить обновления.
  ''' </summary>
  ''' <returns>
  ''' EAutoupdateResult.Exception = возникла непредвиденная ошибка
  ''' EAutoupdateResult.NetworkProblem = возникла проблема в сети
  ''' EAutoupdateResult.VersionsAreEqual = обновления отсутствуют
  ''' </returns>
  Public Function CheckAppVersion(ByRef strPIN As String, ByRef strInstallID As String) As EAutoupdateResult
    CheckAppVersion = EAutoupdateResult.Exception
    Dim strNews As String = ""
    Dim verCurrent As System.Version = My.Application.Info.Version
    Try
      m_strTemp = m_objWebRequest.GetUpdateInfo(strPIN, strInstallID).Trim
      ' Если во время запроса возникла ошибка
      If String.Compare(m_strTemp, "error") = 0 Then
        CheckAppVersion = EAutoupdateResult.NetworkProblem
        Exit Function
      End If
      ' Делим строку на составные части
      If Not String.IsNullOrEmpty(m_strTemp) Then
        Dim strValues = Split(m_strTemp, m_cstrSplitSymbol)
        m_strTemp = strValues(0).Trim
        ' Получаем версию с сервера
        Dim verServer As New System.Version(m_strTemp)
        ' Обновлений нет
        If verServer.Major = verCurrent.Major And verServer.Minor = verCurrent.Minor And verServer.Build = verCurrent.Build Then
          CheckAppVersion = EAutoupdateResult.VersionsAreEqual
          '------------------------------------------------------------------------
          ' Удаляем обновление, если оно есть
          '------------------------------------------------------------------------
          DeleteAutoupdate()
          '------------------------------------------------------------------------
          Exit Function
          '------------------------------------------------------------------------
        End If
        '------------------------------------------------------------------------
        Dim bIsChecked As Boolean = False
        Dim strTemp As String
        Dim sb_news As New System.Text.StringBuilder(5120)
        ' Рассортировывыем полученные данные и пропускаем первый блок, т.к. версия уже получена
        For Each strTemp In strValues
          If bIsChecked Then
            sb_news.AppendLine(strTemp.Trim)
          Else
            bIsChecked = True
          End If
        Next
        ' Показываем форму
        m_frmProgress.AutoupdateObject = Me
        m_frmProgress.tbNews.Text = sb_news.ToString
        m_frmProgress.ShowDialog()
        If m_frmProgress.m_bIsSuccess Then
          CheckAppVersion = EAutoupdateResult.UpdateApp
        End If
      End If
    Catch ex As Exception
    End Try
  End Function
  ''' <summary>
  ''' Начать загрузку файла обновлений
  ''' </summary>
  Public Sub DownloadStart()
    Try
      ShowProgressInfo(0d, 0d, 0d, 0)
      m_objWebClient = New WebClient
      AddHandler m_objWebClient.DownloadProgressChanged, New System.Net.DownloadProgressChangedEventHandler(AddressOf EventDownloadProgressChanged)
      AddHandler m_objWebClient.DownloadFileCompleted, AddressOf EventDownloadFileComplited
      ' Добавляем заголовки в запрос
      m_objWebClient.Headers.Add(HttpRequestHeader.UserAgent, My.Application.Info.Title & " " & My.Application.Info.Version.ToString & " [" & m_frmParent.m_strInstallID & "]")
      Dim uriNewFile As New Uri(m_objWebRequest.GetNewFilePath)
      m_strTemp = m_strDirectoryPathName & m_cstrAutoupdateFileName
      ' Запускаем асинхронную загрузку
      m_objWebClient.DownloadFileAsync(uriNewFile, m_strTemp)
    Catch ex As Exception
      m_frmProgress.lblPrgs.Text = "Сожалеем, но произошла ошибка."
    End Try
  End Sub
  ''' <summary>
  ''' Идёт ли загрузка в данный момент
  ''' </summary>
  Public Function IsProgress() As Boolean
    Return m_objWebClient IsNot Nothing
  End Function
  ''' <summary>
  ''' Отмена загрузки файла обновлений
  ''' </summary>
  Public Sub DownloadCancel()
    Try
      If IsProgress() Then
        m_objWebClient.CancelAsync()
        m_objWebClient = Nothing
        m_frmProgress.lblPrgs.Text = ""
        ShowProgressInfo(0d, 0d, 0d, 0)
      End If
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Вывод информации о процессе обновления
  ''' </summary>
  ''' <param name="dblTotalBytesToReceive">Размер файла в МБ</param>
  ''' <param name="dblBytesReceived">Загружено в КБ</param>
  ''' <param name="dblBytesTotal">Всего в КБ</param>
  ''' <param name="intProgressPercentage">Выполнено в Процентах</param>
  Protected Sub ShowProgressInfo(ByVal dblTotalBytesToReceive As Double, _
                                 ByVal dblBytesReceived As Double, _
                                 ByVal dblBytesTotal As Double, _
                                 ByVal intProgressPercentage As Integer)
    Dim strTemp As String = "Статус: загрузка, пожалуйста подождите..." & _
                            vbNewLine & _
                            "Размер обновлений: {0} МБ." & _
                            vbNewLine & _
                            "Загружено: {1} КБ. из {2} КБ." & _
                            vbNewLine & _
                            "Выполнено на: {3} %"
    m_frmProgress.lblPrgs.Text = String.Format(strTemp, _
                                               dblTotalBytesToReceive.ToString("#0.00"), _
                                               dblBytesReceived.ToString("#0"), _
                                               dblBytesTotal.ToString("#0"), _
                                               intProgressPercentage)
    m_frmProgress.Text = "Выполнено " & CStr(intProgressPercentage) & " % - Обновление программы"
  End Sub
  ''' <summary>
  ''' Событие изменения хода загрузки
  ''' </summary>
  ''' <param name="sender">Кто генерит событие</param>
  ''' <param name="e">Аргументы события</param>
  Protected Sub EventDownloadProgressChanged( _
        ByVal sender As Object, _
        ByVal e As System.Net.DownloadProgressChangedEventArgs)
    Dim dblBytesReceived As Double = e.BytesReceived / 1024d
    Dim dblBytesTotal As Double = e.TotalBytesToReceive / 1024d
    Dim dblTotalBytesToReceive As Double = e.TotalBytesToReceive / 1024d / 1024d
    ShowProgressInfo(dblTotalBytesToReceive, dblBytesReceived, dblBytesTotal, e.ProgressPercentage)
  End Sub
  ''' <summary>
  ''' Событие завершения скачивания файла
  ''' </summary>
  ''' <param name="sender">Кто генерит событие</param>
  ''' <param name="e">Аргументы события</param>
  Protected Sub EventDownloadFileComplited(ByVal sender As Object, _
                                           ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    m_objWebClient = Nothing
    ' Если во время скачивания возникла ошибка
    If e.Error IsNot Nothing Then
      If Not e.Cancelled Then
        m_frmProgress.lblPrgs.Text = "Сожалеем, но произошла ошибка."
        m_frmProgress.btnUpdateNow.Enabled = False
        m_frmProgress.btnClose.Enabled = True
      End If
    Else
      m_frmProgress.lblPrgs.Text = "Обновления готовы к установке." & vbNewLine & _
                                   "Далее программа будет перезапущена." & vbNewLine & _
                                   "Нажмите кнопку «Готово» для продолжения."
      m_frmProgress.m_bIsSuccess = True
      m_frmProgress.btnClose.Text = "Готово"
      m_frmProgress.btnClose.Values.Image = My.Resources.pic_apply
      m_frmProgress.btnUpdateNow.Enabled = False
      m_frmProgress.btnClose.Enabled = True
    End If
  End Sub
  ''' <summary>
  ''' Удаление файла обновлений
  ''' </summary>
  Protected Sub DeleteAutoupdate()
    Try
      m_strTemp = m_strDirectoryPathName & m_cstrAutoupdateFileName
      ' Если файл существует
      If File.Exists(m_strTemp) Then
        ' Удаляем файл
        File.Delete(m_strTemp)
      End If
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Запуск файла обновлений
  ''' </summary>
  Public Sub RunAutoupdateApp()
    Try
      m_strTemp = m_strDirectoryPathName & m_cstrAutoupdateFileName
      ' Запускаем обновление
      System.Diagnostics.Process.Start(m_strTemp)
    Catch ex As Exception
    End Try
  End Sub
  Public Enum EAutoupdateResult
    Exception
    NetworkProblem
    Success
    VersionsAreEqual
    UpdateApp
  End Enum
End Class
