' Stand-in for ComponentFactory.Krypton.Toolkit: its controls, rebuilt on plain Windows Forms controls.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace ComponentFactory.Krypton.Toolkit

#Region " - VALUES - "

    ''' <summary>Text, extra text and image of a label; a change redraws and resizes the label.</summary>
    Public Class LabelValues
        Private m_lblOwner As KryptonLabel
        Private m_strExtraText As String = ""
        Private m_imgImage As Image

        Friend Sub New(ByVal lblOwner As KryptonLabel)
            m_lblOwner = lblOwner
        End Sub

        Public Property Text As String
            Get
                Return m_lblOwner.Text
            End Get
            Set(ByVal value As String)
                m_lblOwner.Text = value
            End Set
        End Property

        Public Property ExtraText As String
            Get
                Return m_strExtraText
            End Get
            Set(ByVal value As String)
                m_strExtraText = If(value, "")
                m_lblOwner.ContentChanged()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return m_imgImage
            End Get
            Set(ByVal value As Image)
                m_imgImage = value
                m_lblOwner.ContentChanged()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The checked images are only stored: KryptonCheckButton here never shows them. Krypton swaps
    ''' them in for the button's image while it is checked.
    ''' </summary>
    Public Class ButtonImageStates
        Public Property ImageCheckedNormal As Image
        Public Property ImageCheckedPressed As Image
        Public Property ImageCheckedTracking As Image
    End Class

    ''' <summary>Text and image of a button: they are the button's own Text and Image.</summary>
    Public Class ButtonValues
        Private m_btnOwner As Button
        Private m_objImageStates As New ButtonImageStates

        Friend Sub New(ByVal btnOwner As Button)
            m_btnOwner = btnOwner
        End Sub

        Public Property Text As String
            Get
                Return m_btnOwner.Text
            End Get
            Set(ByVal value As String)
                m_btnOwner.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return m_btnOwner.Image
            End Get
            Set(ByVal value As Image)
                m_btnOwner.Image = value
            End Set
        End Property

        ''' <summary>
        ''' This extra text is only stored, never drawn on the button, whereas Krypton draws it
        ''' beside the button's text.
        ''' </summary>
        Public Property ExtraText As String = ""

        Public ReadOnly Property ImageStates As ButtonImageStates
            Get
                Return m_objImageStates
            End Get
        End Property
    End Class

    ''' <summary>Heading, description and image of a header: the header label's text, extra text and image.</summary>
    Public Class HeaderValues
        Private m_lblHeader As KryptonLabel

        Friend Sub New(ByVal lblHeader As KryptonLabel)
            m_lblHeader = lblHeader
        End Sub

        Public Property Heading As String
            Get
                Return m_lblHeader.Values.Text
            End Get
            Set(ByVal value As String)
                m_lblHeader.Values.Text = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return m_lblHeader.Values.ExtraText
            End Get
            Set(ByVal value As String)
                m_lblHeader.Values.ExtraText = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return m_lblHeader.Values.Image
            End Get
            Set(ByVal value As Image)
                m_lblHeader.Values.Image = value
            End Set
        End Property
    End Class

#End Region

#Region " - BUTTON SPECS - "

    ''' <summary>A small button on a form's or a header's strip; Type chooses the sign it shows.</summary>
    Public Class ButtonSpecAny
        Inherits Component

        Private m_eType As PaletteButtonSpecStyle
        Friend ReadOnly m_btnSpec As New Button With {.Dock = DockStyle.Right, .Width = 22, .TabStop = False}

        Public Event Click As EventHandler

        Public Sub New()
            AddHandler m_btnSpec.Click, AddressOf btnSpec_Click
            ShowType()
        End Sub

        Public Property Type As PaletteButtonSpecStyle
            Get
                Return m_eType
            End Get
            Set(ByVal value As PaletteButtonSpecStyle)
                m_eType = value
                ShowType()
            End Set
        End Property

        Public Property UniqueName As String = ""

        Private Sub ShowType()
            Select Case m_eType
                Case PaletteButtonSpecStyle.ArrowDown
                    m_btnSpec.Text = ChrW(&H25BC)
                Case PaletteButtonSpecStyle.ArrowUp
                    m_btnSpec.Text = ChrW(&H25B2)
                Case Else
                    m_btnSpec.Text = ChrW(&HD7)
            End Select
        End Sub

        Private Sub btnSpec_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then m_btnSpec.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class ButtonSpecHeaderGroup
        Inherits ButtonSpecAny
    End Class

    ''' <summary>The ButtonSpecs of a form or header group: each one added shows its button on the host.</summary>
    Public Class ButtonSpecCollection
        Inherits System.Collections.ObjectModel.Collection(Of ButtonSpecAny)

        Private m_ctlHost As Control

        Friend Sub New(ByVal ctlHost As Control)
            m_ctlHost = ctlHost
        End Sub

        Public Sub AddRange(ByVal arrSpecs As ButtonSpecAny())
            For Each objSpec As ButtonSpecAny In arrSpecs
                Add(objSpec)
            Next
        End Sub

        ''' <summary>
        ''' RemoveItem and ClearItems are not overridden, so a spec removed from the collection
        ''' leaves its button on the host. Krypton removes the button together with the spec.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ButtonSpecAny)
            MyBase.InsertItem(index, item)
            m_ctlHost.Controls.Add(item.m_btnSpec)
            m_ctlHost.Visible = True
        End Sub
    End Class

#End Region

#Region " - FORM AND CONTAINERS - "

    ''' <summary>A form; its ButtonSpecs show on a strip along the top of the client area.</summary>
    Public Class KryptonForm
        Inherits Form

        ''' <summary>
        ''' In Krypton, a form's ButtonSpecs sit in the caption bar. Here they sit on this 24-pixel
        ''' strip inside the client area, which takes that height from the designer's controls.
        ''' </summary>
        Private m_pnlSpecs As New Panel With {.Dock = DockStyle.Top, .Height = 24, .Visible = False}
        Private m_colButtonSpecs As New ButtonSpecCollection(m_pnlSpecs)

        Public Sub New()
            Controls.Add(m_pnlSpecs)
        End Sub

        Public ReadOnly Property ButtonSpecs As ButtonSpecCollection
            Get
                Return m_colButtonSpecs
            End Get
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            ' Last in the list docks first, so the strip takes the top before the designer's controls fill the rest.
            m_pnlSpecs.SendToBack()
            MyBase.OnLoad(e)
        End Sub
    End Class

    Public Class KryptonPanel
        Inherits Panel
        Implements ISupportInitialize

        Private m_objStateCommon As PaletteBack

        Public Sub New()
            m_objStateCommon = New PaletteBack(Me)
        End Sub

        Public Property PaletteMode As PaletteMode
        Public Property PanelBackStyle As PaletteBackStyle

        Public ReadOnly Property StateCommon As PaletteBack
            Get
                Return m_objStateCommon
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A bordered box around its Panel.</summary>
    Public Class KryptonGroup
        Inherits Panel
        Implements ISupportInitialize

        Private m_pnlPanel As New KryptonPanel With {.Dock = DockStyle.Fill}
        Private m_objStateCommon As New PaletteTriple(m_pnlPanel)

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
            Padding = New Padding(1)
            Controls.Add(m_pnlPanel)
        End Sub

        Public ReadOnly Property Panel As KryptonPanel
            Get
                Return m_pnlPanel
            End Get
        End Property

        Public ReadOnly Property StateCommon As PaletteTriple
            Get
                Return m_objStateCommon
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            DrawBorder(e.Graphics, Me, m_objStateCommon.Border)
        End Sub

        ''' <summary>
        ''' Any nonzero DrawBorders draws a one-pixel rectangle on all four sides in the system
        ''' ControlDark colour, and Width and Rounding are ignored. Krypton, by contrast, draws only
        ''' the sides whose flags are set, using the palette's colour, width and rounding.
        ''' </summary>
        Friend Shared Sub DrawBorder(ByVal g As Graphics, ByVal ctlBox As Control, ByVal objBorder As PaletteBorder)
            If objBorder.DrawBorders = 0 Then Return
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, ctlBox.Width - 1, ctlBox.Height - 1)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A bordered box: the primary header (image, heading, description, ButtonSpecs) on top, the
    ''' secondary header at the bottom and its Panel between them.
    ''' </summary>
    Public Class KryptonHeaderGroup
        Inherits Panel
        Implements ISupportInitialize

        Private m_pnlPanel As New KryptonPanel With {.Dock = DockStyle.Fill}
        ' At least 24 high: a lower button does not show its sign here.
        Private m_lblPrimary As New KryptonLabel With {.Dock = DockStyle.Top, .TabStop = False, .Padding = New Padding(4, 3, 2, 3), .MinimumSize = New Size(0, 24),
            .BackColor = SystemColors.ActiveCaption, .ForeColor = SystemColors.ActiveCaptionText}
        Private m_lblSecondary As New KryptonLabel With {.Dock = DockStyle.Bottom, .TabStop = False, .Padding = New Padding(4, 2, 2, 2),
            .BackColor = SystemColors.InactiveCaption, .ForeColor = SystemColors.InactiveCaptionText}
        Private m_objValuesPrimary As New HeaderValues(m_lblPrimary)
        Private m_objValuesSecondary As New HeaderValues(m_lblSecondary)
        Private m_colButtonSpecs As New ButtonSpecCollection(m_lblPrimary)
        Private m_objStateCommon As New PaletteHeaderGroupState(m_pnlPanel, m_lblPrimary, m_lblSecondary)
        Private m_bHeaderVisibleSecondary As Boolean = True

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
            Padding = New Padding(1)
            ' The headers come last in the list, so they dock before the panel fills the rest.
            Controls.Add(m_pnlPanel)
            Controls.Add(m_lblPrimary)
            Controls.Add(m_lblSecondary)
        End Sub

        Public Property CollapseTarget As HeaderGroupCollapsedTarget
        Public Property GroupBackStyle As PaletteBackStyle
        Public Property GroupBorderStyle As PaletteBorderStyle
        Public Property HeaderStylePrimary As HeaderStyle
        Public Property HeaderStyleSecondary As HeaderStyle
        Public Property PaletteMode As PaletteMode

        Public Property HeaderVisibleSecondary As Boolean
            Get
                Return m_bHeaderVisibleSecondary
            End Get
            Set(ByVal value As Boolean)
                m_bHeaderVisibleSecondary = value
                m_lblSecondary.Visible = value
            End Set
        End Property

        Public ReadOnly Property ButtonSpecs As ButtonSpecCollection
            Get
                Return m_colButtonSpecs
            End Get
        End Property

        Public ReadOnly Property Panel As KryptonPanel
            Get
                Return m_pnlPanel
            End Get
        End Property

        Public ReadOnly Property StateCommon As PaletteHeaderGroupState
            Get
                Return m_objStateCommon
            End Get
        End Property

        Public ReadOnly Property ValuesPrimary As HeaderValues
            Get
                Return m_objValuesPrimary
            End Get
        End Property

        Public ReadOnly Property ValuesSecondary As HeaderValues
            Get
                Return m_objValuesSecondary
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            KryptonGroup.DrawBorder(e.Graphics, Me, m_objStateCommon.Border)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

#End Region

#Region " - LABELS - "

    ''' <summary>A label that draws its image, its text and then its extra text, and sizes itself to them.</summary>
    Public Class KryptonLabel
        Inherits Control

        Private m_objValues As LabelValues
        Private m_objStateCommon As PaletteLabelState
        Friend m_bLink As Boolean = False

        Public Sub New()
            m_objValues = New LabelValues(Me)
            m_objStateCommon = New PaletteLabelState(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            AutoSize = True
        End Sub

        Public Property LabelStyle As LabelStyle
        Public Property PaletteMode As PaletteMode

        Public ReadOnly Property StateCommon As PaletteLabelState
            Get
                Return m_objStateCommon
            End Get
        End Property

        Public ReadOnly Property Values As LabelValues
            Get
                Return m_objValues
            End Get
        End Property

        ''' <summary>Fits the size to the content (in the directions that docking leaves free) and redraws.</summary>
        Friend Sub ContentChanged()
            If AutoSize Then
                Dim szPref As Size = GetPreferredSize(Size.Empty)
                Select Case Dock
                    Case DockStyle.None
                        Size = szPref
                    Case DockStyle.Top, DockStyle.Bottom
                        Height = szPref.Height
                    Case DockStyle.Left, DockStyle.Right
                        Width = szPref.Width
                End Select
            End If
            Invalidate()
        End Sub

        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size
            Dim szText As Size = TextRenderer.MeasureText(Text, Font)
            Dim intWidth As Integer = szText.Width
            Dim intHeight As Integer = Math.Max(szText.Height, Font.Height)
            If m_objValues.ExtraText <> "" Then intWidth += TextRenderer.MeasureText(m_objValues.ExtraText, Font).Width
            If m_objValues.Image IsNot Nothing Then
                intWidth += m_objValues.Image.Width + 2
                intHeight = Math.Max(intHeight, m_objValues.Image.Height)
            End If
            Return New Size(Math.Max(intWidth + Padding.Horizontal, MinimumSize.Width), Math.Max(intHeight + Padding.Vertical, MinimumSize.Height))
        End Function

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            ContentChanged()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            ContentChanged()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim intX As Integer = Padding.Left
            Dim intInnerHeight As Integer = Height - Padding.Vertical
            Dim imgCurr As Image = m_objValues.Image
            If imgCurr IsNot Nothing Then
                g.DrawImage(imgCurr, intX, Padding.Top + (intInnerHeight - imgCurr.Height) \ 2, imgCurr.Width, imgCurr.Height)
                intX += imgCurr.Width + 2
            End If
            Dim szText As Size = TextRenderer.MeasureText(Text, Font)
            Dim intY As Integer = Padding.Top + (intInnerHeight - szText.Height) \ 2
            TextRenderer.DrawText(g, Text, Font, New Point(intX, intY), ForeColor)
            If m_bLink Then
                ' A link is underlined by hand: the text renderer here does not draw underlined fonts.
                Using penLine As New Pen(ForeColor)
                    g.DrawLine(penLine, intX + 2, intY + szText.Height - 2, intX + szText.Width - 3, intY + szText.Height - 2)
                End Using
            End If
            If m_objValues.ExtraText <> "" Then
                TextRenderer.DrawText(g, m_objValues.ExtraText, Font, New Point(intX + szText.Width, intY), ForeColor)
            End If
        End Sub
    End Class

    ''' <summary>A label drawn as an underlined link; a click raises LinkClicked.</summary>
    Public Class KryptonLinkLabel
        Inherits KryptonLabel

        Public Event LinkClicked As EventHandler

        Public Sub New()
            m_bLink = True
            ForeColor = Color.Blue
            Cursor = Cursors.Hand
        End Sub

        ''' <summary>
        ''' LinkBehavior is ignored, and the link is always drawn underlined. Krypton honours the
        ''' behaviour, for example underlining only on hover.
        ''' </summary>
        Public Property LinkBehavior As KryptonLinkBehavior

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent LinkClicked(Me, EventArgs.Empty)
        End Sub
    End Class

#End Region

#Region " - INPUT CONTROLS - "

    ''' <summary>A push button: Values.Image before Values.Text; DialogResult closes a modal form.</summary>
    Public Class KryptonButton
        Inherits Button

        Private m_objValues As ButtonValues
        Private m_objStateCommon As PaletteTriple

        Public Sub New()
            m_objValues = New ButtonValues(Me)
            m_objStateCommon = New PaletteTriple(Me)
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public Property ButtonStyle As ButtonStyle
        Public Property PaletteMode As PaletteMode

        Public ReadOnly Property StateCommon As PaletteTriple
            Get
                Return m_objStateCommon
            End Get
        End Property

        Public ReadOnly Property Values As ButtonValues
            Get
                Return m_objValues
            End Get
        End Property
    End Class

    ''' <summary>A button that stays pressed while Checked; a click toggles Checked before the Click handlers run.</summary>
    Public Class KryptonCheckButton
        Inherits KryptonButton

        Private m_bChecked As Boolean = False

        Public Property Checked As Boolean
            Get
                Return m_bChecked
            End Get
            Set(ByVal value As Boolean)
                m_bChecked = value
                ' Checked is shown only by a darker system back colour. Krypton instead draws its
                ' checked palette state.
                If value Then
                    BackColor = SystemColors.ControlDark
                Else
                    ResetBackColor()
                End If
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            Checked = Not m_bChecked
            MyBase.OnClick(e)
        End Sub
    End Class

    Public Class KryptonListBox
        Inherits ListBox

        Private m_objStateCommon As PaletteListState

        Public Sub New()
            m_objStateCommon = New PaletteListState(Me)
        End Sub

        Public ReadOnly Property StateCommon As PaletteListState
            Get
                Return m_objStateCommon
            End Get
        End Property
    End Class

    Public Class KryptonTextBox
        Inherits TextBox

        Private m_objStateCommon As PaletteTriple

        Public Sub New()
            m_objStateCommon = New PaletteTriple(Me)
        End Sub

        Public Property InputControlStyle As InputControlStyle
        Public Property PaletteMode As PaletteMode

        Public ReadOnly Property StateCommon As PaletteTriple
            Get
                Return m_objStateCommon
            End Get
        End Property
    End Class

#End Region

End Namespace
