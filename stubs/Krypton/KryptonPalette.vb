' Stand-in for ComponentFactory.Krypton.Toolkit: the style (StateCommon...) property classes and the enums.
' Styles are kept as plain settable properties; only fonts and colours are passed on to the control.
Imports System.Drawing
Imports System.Windows.Forms

Namespace ComponentFactory.Krypton.Toolkit

#Region " - ENUMS - "

    Public Enum PaletteMode
        [Global]
        Inherit
    End Enum

    Public Enum PaletteBackStyle
        HeaderGroupCustom1
        PanelCustom1
    End Enum

    Public Enum PaletteBorderStyle
        PanelCustom1
    End Enum

    Public Enum PaletteColorStyle
        Switch25
    End Enum

    <Flags()> _
    Public Enum PaletteDrawBorders
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum

    Public Enum PaletteTextHint
        AntiAlias
    End Enum

    Public Enum PaletteRelativeAlign
        Near
    End Enum

    Public Enum PaletteButtonSpecStyle
        ArrowDown
        ArrowUp
        Close
    End Enum

    Public Enum HeaderGroupCollapsedTarget
        CollapsedToPrimary
    End Enum

    Public Enum HeaderStyle
        Primary
        Secondary
    End Enum

    Public Enum LabelStyle
        NormalControl
    End Enum

    Public Enum ButtonStyle
        Standalone
    End Enum

    Public Enum InputControlStyle
        Standalone
    End Enum

    Public Enum KryptonLinkBehavior
        AlwaysUnderline
    End Enum

#End Region

#Region " - STYLE PROPERTIES - "

    Public Class PaletteBorder
        Public Property DrawBorders As PaletteDrawBorders
        Public Property Rounding As Integer
        Public Property Width As Integer
    End Class

    ''' <summary>Background; Color1 becomes the owner's BackColor.</summary>
    Public Class PaletteBack
        Private m_ctlOwner As Control
        Private m_clrColor1 As Color = Color.Empty

        Friend Sub New(ByVal ctlOwner As Control)
            m_ctlOwner = ctlOwner
        End Sub

        Public Property Color1 As Color
            Get
                Return m_clrColor1
            End Get
            Set(ByVal value As Color)
                m_clrColor1 = value
                If m_ctlOwner IsNot Nothing Then m_ctlOwner.BackColor = value
            End Set
        End Property

        ''' <summary>
        ''' Color2 and ColorStyle are only stored, so the background is always a solid Color1.
        ''' Krypton blends Color1 into Color2 by the chosen style.
        ''' </summary>
        Public Property Color2 As Color
        Public Property ColorStyle As PaletteColorStyle
    End Class

    ''' <summary>Text style; Font and Color1 become the owner's Font and ForeColor.</summary>
    Public Class PaletteText
        Private m_ctlOwner As Control
        Private m_fntFont As Font
        Private m_clrColor1 As Color = Color.Empty

        Friend Sub New(ByVal ctlOwner As Control)
            m_ctlOwner = ctlOwner
        End Sub

        Public Property Font As Font
            Get
                Return m_fntFont
            End Get
            Set(ByVal value As Font)
                m_fntFont = value
                If m_ctlOwner IsNot Nothing Then m_ctlOwner.Font = value
            End Set
        End Property

        Public Property Color1 As Color
            Get
                Return m_clrColor1
            End Get
            Set(ByVal value As Color)
                m_clrColor1 = value
                If m_ctlOwner IsNot Nothing Then m_ctlOwner.ForeColor = value
            End Set
        End Property

        Public Property Hint As PaletteTextHint
    End Class

    Public Class PaletteImage
        Public Property ImageH As PaletteRelativeAlign
    End Class

    Public Class PaletteContent
        Private m_ctlOwner As Control
        Private m_fntFont As Font
        Private m_objShortText As PaletteText
        Private m_objLongText As PaletteText

        ''' <summary>
        ''' ShortText and LongText both restyle the whole owner, so whichever is set last wins for
        ''' all of its text. Krypton applies ShortText to the text and LongText to the extra text
        ''' separately.
        ''' </summary>
        Friend Sub New(ByVal ctlOwner As Control)
            m_ctlOwner = ctlOwner
            m_objShortText = New PaletteText(ctlOwner)
            m_objLongText = New PaletteText(ctlOwner)
        End Sub

        Public ReadOnly Property ShortText As PaletteText
            Get
                Return m_objShortText
            End Get
        End Property

        Public ReadOnly Property LongText As PaletteText
            Get
                Return m_objLongText
            End Get
        End Property

        Public Property Font As Font
            Get
                Return m_fntFont
            End Get
            Set(ByVal value As Font)
                m_fntFont = value
                If m_ctlOwner IsNot Nothing Then m_ctlOwner.Font = value
            End Set
        End Property

        Public Property Padding As Padding
    End Class

    ''' <summary>Back, border and content of a button, group, text box or list item.</summary>
    Public Class PaletteTriple
        Private m_objBack As PaletteBack
        Private m_objBorder As New PaletteBorder
        Private m_objContent As PaletteContent

        Friend Sub New(ByVal ctlOwner As Control)
            m_objBack = New PaletteBack(ctlOwner)
            m_objContent = New PaletteContent(ctlOwner)
        End Sub

        Public ReadOnly Property Back As PaletteBack
            Get
                Return m_objBack
            End Get
        End Property

        Public ReadOnly Property Border As PaletteBorder
            Get
                Return m_objBorder
            End Get
        End Property

        Public ReadOnly Property Content As PaletteContent
            Get
                Return m_objContent
            End Get
        End Property
    End Class

    Public Class PaletteLabelState
        Private m_objShortText As PaletteText
        Private m_objImage As New PaletteImage

        Friend Sub New(ByVal ctlOwner As Control)
            m_objShortText = New PaletteText(ctlOwner)
        End Sub

        Public ReadOnly Property ShortText As PaletteText
            Get
                Return m_objShortText
            End Get
        End Property

        Public ReadOnly Property Image As PaletteImage
            Get
                Return m_objImage
            End Get
        End Property
    End Class

    Public Class PaletteListState
        Private m_objBorder As New PaletteBorder
        Private m_objItem As PaletteTriple

        Friend Sub New(ByVal ctlOwner As Control)
            ' Item styles the whole list box here, since its back colour and font become the
            ' ListBox's own. Krypton applies them to each item instead.
            m_objItem = New PaletteTriple(ctlOwner)
        End Sub

        Public ReadOnly Property Border As PaletteBorder
            Get
                Return m_objBorder
            End Get
        End Property

        Public ReadOnly Property Item As PaletteTriple
            Get
                Return m_objItem
            End Get
        End Property
    End Class

    Public Class PaletteHeaderGroupState
        Private m_objBack As PaletteBack
        Private m_objBorder As New PaletteBorder
        Private m_objHeaderPrimary As PaletteTriple
        Private m_objHeaderSecondary As PaletteTriple

        Friend Sub New(ByVal ctlPanel As Control, ByVal ctlPrimary As Control, ByVal ctlSecondary As Control)
            m_objBack = New PaletteBack(ctlPanel)
            m_objHeaderPrimary = New PaletteTriple(ctlPrimary)
            m_objHeaderSecondary = New PaletteTriple(ctlSecondary)
        End Sub

        Public ReadOnly Property Back As PaletteBack
            Get
                Return m_objBack
            End Get
        End Property

        Public ReadOnly Property Border As PaletteBorder
            Get
                Return m_objBorder
            End Get
        End Property

        Public ReadOnly Property HeaderPrimary As PaletteTriple
            Get
                Return m_objHeaderPrimary
            End Get
        End Property

        Public ReadOnly Property HeaderSecondary As PaletteTriple
            Get
                Return m_objHeaderSecondary
            End Get
        End Property
    End Class

#End Region

End Namespace
