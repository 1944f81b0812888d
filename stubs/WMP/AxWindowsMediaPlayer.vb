' Stand-in for the Windows Media Player ActiveX control (AxWMPLib.AxWindowsMediaPlayer, WMPLib.WMPPlayState),
' with only the members frmTV uses. There is no COM here: it is a plain Control that renders nothing.
' Play with a URL only reports that it is connecting (there is no renderer to go further); stop stops.

Imports System.ComponentModel
Imports System.Net.NetworkInformation
Imports System.Windows.Forms

Namespace WMPLib

    ''' <summary>
    ''' Player states, with the numbers Windows Media Player gives them
    ''' </summary>
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPlaying = 3
        wmppsBuffering = 6
        wmppsTransitioning = 9
        wmppsReady = 10
        wmppsReconnecting = 11
    End Enum

End Namespace

Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

#Region " - DECLARATIONS - "
        Protected m_objOcxState As AxHost.State = Nothing
        Protected m_strURL As String = ""
        Protected m_ePlayState As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined
        Protected m_objSettings As New PlayerSettings
        Protected m_objControls As New PlayerControls(Me)
        Protected m_objNetwork As New PlayerNetwork
#End Region

#Region " - PROPERTIES - "
        Public Property OcxState() As AxHost.State
            Get
                Return m_objOcxState
            End Get
            Set(ByVal value As AxHost.State)
                m_objOcxState = value
            End Set
        End Property

        Public Property URL() As String
            Get
                Return m_strURL
            End Get
            Set(ByVal value As String)
                m_strURL = If(value, "")
            End Set
        End Property

        Public ReadOnly Property playState() As WMPLib.WMPPlayState
            Get
                Return m_ePlayState
            End Get
        End Property

        Public ReadOnly Property settings() As PlayerSettings
            Get
                Return m_objSettings
            End Get
        End Property

        Public ReadOnly Property Ctlcontrols() As PlayerControls
            Get
                Return m_objControls
            End Get
        End Property

        Public ReadOnly Property network() As PlayerNetwork
            Get
                Return m_objNetwork
            End Get
        End Property

        ''' <summary>
        ''' True when this computer has a working network connection
        ''' </summary>
        Public ReadOnly Property isOnline() As Boolean
            Get
                Return NetworkInterface.GetIsNetworkAvailable()
            End Get
        End Property
#End Region

#Region " - FUNCTIONS - "
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
#End Region

#Region " - PLAYER PARTS - "
        Public Class PlayerSettings
            Protected m_intVolume As Integer = 50

            ''' <summary>
            ''' Volume level, kept within 0..100
            ''' </summary>
            Public Property volume() As Integer
                Get
                    Return m_intVolume
                End Get
                Set(ByVal value As Integer)
                    m_intVolume = Math.Max(0, Math.Min(100, value))
                End Set
            End Property
        End Class

        Public Class PlayerControls
            Protected m_objPlayer As AxWindowsMediaPlayer

            Friend Sub New(ByVal objPlayer As AxWindowsMediaPlayer)
                m_objPlayer = objPlayer
            End Sub

            ''' <summary>
            ''' With a URL the player starts connecting; with none it does nothing
            ''' </summary>
            Public Sub play()
                If m_objPlayer.m_strURL <> "" Then m_objPlayer.m_ePlayState = WMPLib.WMPPlayState.wmppsTransitioning
            End Sub

            Public Sub [stop]()
                m_objPlayer.m_ePlayState = WMPLib.WMPPlayState.wmppsStopped
            End Sub
        End Class

        ''' <summary>
        ''' Nothing is ever received, so the bitrate and the buffering stay at 0
        ''' </summary>
        Public Class PlayerNetwork
            Public ReadOnly Property bitRate() As Integer
                Get
                    Return 0
                End Get
            End Property

            Public ReadOnly Property bufferingProgress() As Integer
                Get
                    Return 0
                End Get
            End Property
        End Class
#End Region

    End Class

End Namespace
