' Declares the state that other parts of this partial class share: three RadioStation dictionaries
' keyed by Guid, a pipe separator character, scratch values and two URL prefix constants.
Imports System.Collections.Generic

Partial Public Class RadioStationList

#Region "Data Members"
    Protected m_dicRadioStations As Dictionary(Of Guid, RadioStation)
    Protected m_dicStationFavorites As Dictionary(Of Guid, RadioStation)
    Protected m_dicTmpCurrent As Dictionary(Of Guid, RadioStation)
    Protected Const m_chStationSeparator As Char = "|"c
    Protected m_strTemp As String
    Protected m_arrESectionNames() As String
    ''' <summary>
    ''' This field is the general System.Array type, unlike the String array declared above it.
    ''' </summary>
    Protected m_arrESectionValues As System.Array
#End Region

#Region "URL Constants"
    Protected Const m_strRadio101PrefixFromSite As String = "http://mms.online.ru/"
    Protected Const m_strRadio101PrefixHTTP As String = "http://mms.online.ru/"
#End Region

End Class
