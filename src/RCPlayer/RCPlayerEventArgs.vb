Imports System

Namespace RCPlayer
    Public Class RCPlayerEventArgs
        Inherits EventArgs

        'save meassage
        Private m_strMessage As String
        'save status
        Protected m_ePlayerStatus As EPlayerStatus

        'Constractor for initilization
        Public Sub New(ByVal ePlayerStatus As EPlayerStatus, ByVal strMessage As String)
            m_ePlayerStatus = ePlayerStatus
            m_strMessage = strMessage
        End Sub
        'return event meassage
        Public ReadOnly Property Message() As String
            Get
                Return m_strMessage
            End Get
        End Property

        'return status flag that describe Current player status
        Public ReadOnly Property Status() As EPlayerStatus
            Get
                Return m_ePlayerStatus
            End Get
        End Property
    End Class
End Namespace
