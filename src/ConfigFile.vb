Option Explicit On
Option Strict On

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Public Class ConfigFile
#Region "Объявление переменных"
 Protected m_hashAddresses As Hashtable = Nothing
 Protected m_fsConfFile As FileStream = Nothing
 Protected m_formatterConfFile As BinaryFormatter = Nothing
 Protected m_strConfFilePath As String = ""
 Protected m_eActionType As EActionType = EActionType.DoNothing
 Protected m_bIsFileOpen As Boolean = False
#End Region
 Protected Sub New()
 End Sub

 Public Sub New(ByVal strConfFilePath As String, _
                ByVal eActionType As EActionType)
   OpenFile(strConfFilePath, eActionType)
 End Sub
 Protected Property IsFileOpen() As Boolean
   Get
     Return m_bIsFileOpen
   End Get
   Set(ByVal value As Boolean)
     m_bIsFileOpen = value
   End Set
 End Property
 Public Sub CheckAndCreateFolder(ByVal strConfFilePath As String)
   If Not String.IsNullOrEmpty(strConfFilePath) Then
     If Not File.Exists(strConfFilePath) Then
       Dim strFolder As String = Path.GetDirectoryName(strConfFilePath)
       Directory.CreateDirectory(strFolder)
       Dim filestr As System.IO.FileStream = System.IO.File.Create(strConfFilePath)
       filestr.Close()
     End If
   End If
 End Sub
 ''' <summary>
 ''' Проверка наличия файла настроек и его открытие. если его нет - создание при сохранении.
 ''' </summary>
 ''' <param name="strConfFilePath">Путь до файла настроек</param>
 ''' <param name="eActionType">Действие: чтение, запись какого-то значения.</param>
 ''' <remarks>Если возникли проблемы с настройками и работоспособность падает - выбрасываем исключение, на это должны быть приняты действия: закрытие программы и т.д.</remarks>
 Public Function OpenFile(ByVal strConfFilePath As String, _
                          ByVal eActionType As EActionType) As Boolean
   Dim bIsFileOpen As Boolean = False
   Try
     ' Проверяем полученный путь и проверяем наличие папки. Иначе создаём её (кроме чтения)
     If Not String.IsNullOrEmpty(strConfFilePath) Then
       If eActionType <> EActionType.ReadFile Then CheckAndCreateFolder(strConfFilePath)
       m_eActionType = eActionType
       m_strConfFilePath = strConfFilePath
       IsFileOpen = True
       ' Выбираем что будем делать
       Select Case m_eActionType
         Case EActionType.DoNothing : IsFileOpen = False
           ' Если файл просто открыли для чтения
         Case EActionType.ReadFile
           ' Проверяем наличие конфиг файла
           If File.Exists(m_strConfFilePath) Then
             m_formatterConfFile = New BinaryFormatter()
             m_fsConfFile = New FileStream(m_strConfFilePath, FileMode.OpenOrCreate)
             ' Извлекаем в хэш таблицу сохранённые значения
             m_hashAddresses = CType(m_formatterConfFile.Deserialize(m_fsConfFile), Hashtable)
           Else
             IsFileOpen = False
           End If
         Case EActionType.SaveFile
           m_hashAddresses = New Hashtable
       End Select
     End If
   Catch ex As Exception
     If m_fsConfFile IsNot Nothing Then m_fsConfFile.Close()
     Throw New Exception("Ошибка во время открытия файла конфигурации")
   End Try
   Return IsFileOpen
 End Function

 Public Sub CloseFile()
   If IsFileOpen Then
     Try
       Select Case m_eActionType
         ' Ничего не делали
         Case EActionType.DoNothing : IsFileOpen = False
         Case EActionType.ReadFile
           m_fsConfFile.Close()
           m_formatterConfFile = Nothing
           m_fsConfFile = Nothing
         Case EActionType.SaveFile
           m_formatterConfFile = New BinaryFormatter()
           m_fsConfFile = New FileStream(m_strConfFilePath, FileMode.OpenOrCreate)
           m_formatterConfFile.Serialize(m_fsConfFile, m_hashAddresses)
           m_fsConfFile.Close()
       End Select
     Catch ex As Exception
       If m_fsConfFile IsNot Nothing Then m_fsConfFile.Close()
     End Try
     IsFileOpen = False
   End If
 End Sub
 ''' <summary>
 ''' Добавление или извлечение в конфиг файл параметров
 ''' </summary>
 ''' <param name="strParamName">Имя параметра</param>
 ''' <param name="objValue">Значение параметра</param>
 Public Sub Parameter(ByVal strParamName As String, _
                      ByRef objValue As Object)
   If IsFileOpen And (m_hashAddresses IsNot Nothing) Then
     Select Case m_eActionType
       ' Если ничего не сделали или только прочитали данные.
       Case EActionType.DoNothing : IsFileOpen = False
         ' Извлекаем значение указателя
       Case EActionType.ReadFile : objValue = m_hashAddresses.Item(strParamName)
         ' Сохраняем в файл
       Case EActionType.SaveFile : m_hashAddresses.Add(strParamName, objValue)
     End Select
   End If
 End Sub

 Public Enum EActionType
   ' Файл открывали, но ничего не делали
   DoNothing
   ' Чтение файла
   ReadFile
   ' Сохранение файла
   SaveFile
 End Enum
End Class
