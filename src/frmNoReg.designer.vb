<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoReg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNoReg))
        Me.pnlBG = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.grpNoReg = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.lnkGetSupport = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.btnGetLite = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.lblTxtLIC = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.btnLicInfo = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        CType(Me.pnlBG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBG.SuspendLayout()
        CType(Me.grpNoReg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpNoReg.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNoReg.Panel.SuspendLayout()
        Me.grpNoReg.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBG
        '
        Me.pnlBG.Controls.Add(Me.grpNoReg)
        Me.pnlBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBG.Location = New System.Drawing.Point(0, 0)
        Me.pnlBG.Name = "pnlBG"
        Me.pnlBG.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Global
        Me.pnlBG.PanelBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.HeaderGroupCustom1
        Me.pnlBG.Size = New System.Drawing.Size(343, 231)
        Me.pnlBG.TabIndex = 0
        '
        'grpNoReg
        '
        Me.grpNoReg.CollapseTarget = ComponentFactory.Krypton.Toolkit.HeaderGroupCollapsedTarget.CollapsedToPrimary
        Me.grpNoReg.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelCustom1
        Me.grpNoReg.GroupBorderStyle = ComponentFactory.Krypton.Toolkit.PaletteBorderStyle.PanelCustom1
        Me.grpNoReg.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Primary
        Me.grpNoReg.HeaderStyleSecondary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.grpNoReg.Location = New System.Drawing.Point(5, 7)
        Me.grpNoReg.Name = "grpNoReg"
        Me.grpNoReg.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Global
        '
        'grpNoReg.Panel
        '
        Me.grpNoReg.Panel.Controls.Add(Me.lnkGetSupport)
        Me.grpNoReg.Panel.Controls.Add(Me.btnGetLite)
        Me.grpNoReg.Panel.Controls.Add(Me.lblTxtLIC)
        Me.grpNoReg.Panel.Controls.Add(Me.btnLicInfo)
        Me.grpNoReg.Size = New System.Drawing.Size(333, 219)
        Me.grpNoReg.StateCommon.Back.Color1 = System.Drawing.Color.White
        Me.grpNoReg.StateCommon.Back.ColorStyle = ComponentFactory.Krypton.Toolkit.PaletteColorStyle.Switch25
        Me.grpNoReg.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpNoReg.StateCommon.Border.Rounding = 5
        Me.grpNoReg.StateCommon.HeaderPrimary.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpNoReg.StateCommon.HeaderPrimary.Border.Rounding = 5
        Me.grpNoReg.StateCommon.HeaderSecondary.Border.DrawBorders = CType(((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpNoReg.StateCommon.HeaderSecondary.Border.Rounding = 5
        Me.grpNoReg.TabIndex = 0
        Me.grpNoReg.Text = "Требуется активация"
        Me.grpNoReg.ValuesPrimary.Description = ""
        Me.grpNoReg.ValuesPrimary.Heading = "Требуется активация"
        Me.grpNoReg.ValuesPrimary.Image = My.Resources.Resources.pic_warning
        Me.grpNoReg.ValuesSecondary.Description = ""
        Me.grpNoReg.ValuesSecondary.Heading = "© Vendor Studio. Все права защищены."
        Me.grpNoReg.ValuesSecondary.Image = Nothing
        '
        'lnkGetSupport
        '
        Me.lnkGetSupport.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalControl
        Me.lnkGetSupport.LinkBehavior = ComponentFactory.Krypton.Toolkit.KryptonLinkBehavior.AlwaysUnderline
        Me.lnkGetSupport.Location = New System.Drawing.Point(84, 128)
        Me.lnkGetSupport.Name = "lnkGetSupport"
        Me.lnkGetSupport.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Global
        Me.lnkGetSupport.Size = New System.Drawing.Size(224, 17)
        Me.lnkGetSupport.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lnkGetSupport.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lnkGetSupport.TabIndex = 3
        Me.lnkGetSupport.Text = "Есть вопросы? Спросите у консультанта!"
        Me.lnkGetSupport.Values.ExtraText = ""
        Me.lnkGetSupport.Values.Image = Nothing
        Me.lnkGetSupport.Values.Text = "Есть вопросы? Спросите у консультанта!"
        '
        'btnGetLite
        '
        Me.btnGetLite.ButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.Standalone
        Me.btnGetLite.Location = New System.Drawing.Point(25, 88)
        Me.btnGetLite.Name = "btnGetLite"
        Me.btnGetLite.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Global
        Me.btnGetLite.Size = New System.Drawing.Size(281, 30)
        Me.btnGetLite.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnGetLite.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnGetLite.TabIndex = 2
        Me.btnGetLite.Text = "Загрузить стандартную версию (без активации)"
        Me.btnGetLite.Values.ExtraText = ""
        Me.btnGetLite.Values.Image = My.Resources.Resources.pic_red
        Me.btnGetLite.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnGetLite.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnGetLite.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnGetLite.Values.Text = "Загрузить стандартную версию (без активации)"
        '
        'lblTxtLIC
        '
        Me.lblTxtLIC.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalControl
        Me.lblTxtLIC.Location = New System.Drawing.Point(5, 13)
        Me.lblTxtLIC.Name = "lblTxtLIC"
        Me.lblTxtLIC.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Global
        Me.lblTxtLIC.Size = New System.Drawing.Size(321, 17)
        Me.lblTxtLIC.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTxtLIC.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lblTxtLIC.TabIndex = 0
        Me.lblTxtLIC.TabStop = False
        Me.lblTxtLIC.Text = "Для работы программы требуется персональная лицензия."
        Me.lblTxtLIC.Values.ExtraText = ""
        Me.lblTxtLIC.Values.Image = Nothing
        Me.lblTxtLIC.Values.Text = "Для работы программы требуется персональная лицензия."
        '
        'btnLicInfo
        '
        Me.btnLicInfo.ButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.Standalone
        Me.btnLicInfo.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnLicInfo.Location = New System.Drawing.Point(25, 43)
        Me.btnLicInfo.Name = "btnLicInfo"
        Me.btnLicInfo.PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Global
        Me.btnLicInfo.Size = New System.Drawing.Size(281, 30)
        Me.btnLicInfo.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnLicInfo.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnLicInfo.TabIndex = 1
        Me.btnLicInfo.Text = "Получить лицензионный ключ к полной версии"
        Me.btnLicInfo.Values.ExtraText = ""
        Me.btnLicInfo.Values.Image = My.Resources.Resources.pic_blue
        Me.btnLicInfo.Values.ImageStates.ImageCheckedNormal = Nothing
        Me.btnLicInfo.Values.ImageStates.ImageCheckedPressed = Nothing
        Me.btnLicInfo.Values.ImageStates.ImageCheckedTracking = Nothing
        Me.btnLicInfo.Values.Text = "Получить лицензионный ключ к полной версии"
        '
        'frmNoReg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(343, 231)
        Me.Controls.Add(Me.pnlBG)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNoReg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "---"
        Me.TopMost = True
        CType(Me.pnlBG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBG.ResumeLayout(False)
        CType(Me.grpNoReg.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNoReg.Panel.ResumeLayout(False)
        Me.grpNoReg.Panel.PerformLayout()
        CType(Me.grpNoReg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNoReg.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBG As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents grpNoReg As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents btnLicInfo As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lblTxtLIC As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnGetLite As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lnkGetSupport As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
End Class
