<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdate))
        Me.pnlBG = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.grpUpdate = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.tbNews = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.pnlUpdPrgs = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.lblPrgs = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.pnlBtns = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.btnUpdateNow = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.btnClose = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        CType(Me.pnlBG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBG.SuspendLayout()
        CType(Me.grpUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpUpdate.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUpdate.Panel.SuspendLayout()
        Me.grpUpdate.SuspendLayout()
        CType(Me.pnlUpdPrgs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUpdPrgs.SuspendLayout()
        CType(Me.pnlBtns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBtns.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBG
        '
        Me.pnlBG.Controls.Add(Me.grpUpdate)
        Me.pnlBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBG.Location = New System.Drawing.Point(0, 0)
        Me.pnlBG.Name = "pnlBG"
        Me.pnlBG.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.pnlBG.PanelBackStyle = CType(56, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.pnlBG.Size = New System.Drawing.Size(314, 346)
        Me.pnlBG.TabIndex = 0
        '
        'grpUpdate
        '
        Me.grpUpdate.CollapseTarget = ComponentFactory.Krypton.Toolkit.HeaderGroupCollapsedTarget.CollapsedToPrimary
        Me.grpUpdate.GroupBackStyle = CType(18, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.grpUpdate.GroupBorderStyle = CType(18, ComponentFactory.Krypton.Toolkit.PaletteBorderStyle)
        Me.grpUpdate.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Primary
        Me.grpUpdate.HeaderStyleSecondary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.grpUpdate.HeaderVisibleSecondary = False
        Me.grpUpdate.Location = New System.Drawing.Point(3, 5)
        Me.grpUpdate.Name = "grpUpdate"
        Me.grpUpdate.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        '
        'grpUpdate.Panel
        '
        Me.grpUpdate.Panel.Controls.Add(Me.tbNews)
        Me.grpUpdate.Panel.Controls.Add(Me.pnlUpdPrgs)
        Me.grpUpdate.Panel.Controls.Add(Me.pnlBtns)
        Me.grpUpdate.Size = New System.Drawing.Size(308, 336)
        Me.grpUpdate.StateCommon.Border.DrawBorders = CType(((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right, ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpUpdate.StateCommon.Border.Rounding = 5
        Me.grpUpdate.StateCommon.HeaderPrimary.Border.DrawBorders = CType(((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right, ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpUpdate.StateCommon.HeaderPrimary.Border.Rounding = 5
        Me.grpUpdate.StateCommon.HeaderPrimary.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grpUpdate.StateCommon.HeaderPrimary.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.grpUpdate.StateCommon.HeaderSecondary.Border.DrawBorders = CType(((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpUpdate.StateCommon.HeaderSecondary.Border.Rounding = 5
        Me.grpUpdate.TabIndex = 0
        Me.grpUpdate.Text = "Новая версия - обновление"
        Me.grpUpdate.ValuesPrimary.Description = ""
        Me.grpUpdate.ValuesPrimary.Heading = "Новая версия - обновление"
        Me.grpUpdate.ValuesPrimary.Image = My.Resources.Resources.pic_save
        Me.grpUpdate.ValuesSecondary.Description = ""
        Me.grpUpdate.ValuesSecondary.Heading = "© WELRERO Development. Все права защищены."
        Me.grpUpdate.ValuesSecondary.Image = Nothing
        '
        'tbNews
        '
        Me.tbNews.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbNews.InputControlStyle = ComponentFactory.Krypton.Toolkit.InputControlStyle.Standalone
        Me.tbNews.Location = New System.Drawing.Point(0, 0)
        Me.tbNews.Multiline = True
        Me.tbNews.Name = "tbNews"
        Me.tbNews.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.tbNews.ReadOnly = True
        Me.tbNews.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbNews.Size = New System.Drawing.Size(302, 179)
        Me.tbNews.StateCommon.Back.Color1 = System.Drawing.Color.White
        Me.tbNews.StateCommon.Border.DrawBorders = CType(0, ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.tbNews.StateCommon.Content.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tbNews.TabIndex = 0
        Me.tbNews.TabStop = False
        '
        'pnlUpdPrgs
        '
        Me.pnlUpdPrgs.Controls.Add(Me.lblPrgs)
        Me.pnlUpdPrgs.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlUpdPrgs.Location = New System.Drawing.Point(0, 179)
        Me.pnlUpdPrgs.Name = "pnlUpdPrgs"
        Me.pnlUpdPrgs.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.pnlUpdPrgs.PanelBackStyle = CType(56, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.pnlUpdPrgs.Size = New System.Drawing.Size(302, 67)
        Me.pnlUpdPrgs.StateCommon.Color1 = System.Drawing.Color.White
        Me.pnlUpdPrgs.StateCommon.Color2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlUpdPrgs.StateCommon.ColorStyle = CType(49, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.pnlUpdPrgs.TabIndex = 0
        Me.pnlUpdPrgs.Visible = False
        '
        'lblPrgs
        '
        Me.lblPrgs.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalControl
        Me.lblPrgs.Location = New System.Drawing.Point(4, 4)
        Me.lblPrgs.Name = "lblPrgs"
        Me.lblPrgs.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.lblPrgs.Size = New System.Drawing.Size(14, 17)
        Me.lblPrgs.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPrgs.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lblPrgs.TabIndex = 0
        Me.lblPrgs.TabStop = False
        Me.lblPrgs.Text = "-"
        Me.lblPrgs.Values.ExtraText = ""
        Me.lblPrgs.Values.Image = Nothing
        Me.lblPrgs.Values.Text = "-"
        '
        'pnlBtns
        '
        Me.pnlBtns.Controls.Add(Me.btnUpdateNow)
        Me.pnlBtns.Controls.Add(Me.btnClose)
        Me.pnlBtns.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBtns.Location = New System.Drawing.Point(0, 246)
        Me.pnlBtns.Name = "pnlBtns"
        Me.pnlBtns.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.pnlBtns.PanelBackStyle = CType(33, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.pnlBtns.Size = New System.Drawing.Size(302, 45)
        Me.pnlBtns.StateCommon.Color1 = System.Drawing.Color.White
        Me.pnlBtns.StateCommon.ColorStyle = CType(2, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.pnlBtns.TabIndex = 0
        '
        'btnUpdateNow
        '
        Me.btnUpdateNow.ButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.Standalone
        Me.btnUpdateNow.Location = New System.Drawing.Point(6, 8)
        Me.btnUpdateNow.Name = "btnUpdateNow"
        Me.btnUpdateNow.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.btnUpdateNow.Size = New System.Drawing.Size(156, 30)
        Me.btnUpdateNow.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUpdateNow.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnUpdateNow.TabIndex = 1
        Me.btnUpdateNow.Text = "Обновить сейчас"
        Me.btnUpdateNow.Values.ExtraText = ""
        Me.btnUpdateNow.Values.Image = My.Resources.Resources.pic_yellow
        Me.btnUpdateNow.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnUpdateNow.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnUpdateNow.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnUpdateNow.Values.Text = "Обновить сейчас"
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.Standalone
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(206, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Inherit
        Me.btnClose.Size = New System.Drawing.Size(90, 30)
        Me.btnClose.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Закрыть"
        Me.btnClose.Values.ExtraText = ""
        Me.btnClose.Values.Image = My.Resources.Resources.pic_close
        Me.btnClose.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnClose.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnClose.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnClose.Values.Text = "Закрыть"
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(314, 346)
        Me.Controls.Add(Me.pnlBG)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "---"
        Me.TopMost = True
        CType(Me.pnlBG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBG.ResumeLayout(False)
        CType(Me.grpUpdate.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUpdate.Panel.ResumeLayout(False)
        Me.grpUpdate.Panel.PerformLayout()
        CType(Me.grpUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUpdate.ResumeLayout(False)
        CType(Me.pnlUpdPrgs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUpdPrgs.ResumeLayout(False)
        Me.pnlUpdPrgs.PerformLayout()
        CType(Me.pnlBtns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBtns.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBG As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents grpUpdate As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents tbNews As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents pnlUpdPrgs As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents lblPrgs As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnClose As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnUpdateNow As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents pnlBtns As ComponentFactory.Krypton.Toolkit.KryptonPanel

End Class
