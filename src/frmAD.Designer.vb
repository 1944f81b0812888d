<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAD
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAD))
        Me.grpAD = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
        Me.btnClose = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
        Me.pnlSoft2008 = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.lnkMoreInfo = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
        Me.lblTxt1Soft2008 = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblTxt2Soft2008 = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblTxt3Soft2008 = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblTxt1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        CType(Me.grpAD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpAD.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAD.Panel.SuspendLayout()
        Me.grpAD.SuspendLayout()
        CType(Me.pnlSoft2008, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSoft2008.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAD
        '
        Me.grpAD.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.btnClose})
        Me.grpAD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAD.Location = New System.Drawing.Point(0, 0)
        Me.grpAD.Name = "grpAD"
        '
        'grpAD.Panel
        '
        Me.grpAD.Panel.Controls.Add(Me.pnlSoft2008)
        Me.grpAD.Panel.Controls.Add(Me.lblTxt3Soft2008)
        Me.grpAD.Panel.Controls.Add(Me.lblTxt1)
        Me.grpAD.Size = New System.Drawing.Size(435, 233)
        Me.grpAD.StateCommon.Back.Color1 = System.Drawing.Color.White
        Me.grpAD.StateCommon.Back.ColorStyle = ComponentFactory.Krypton.Toolkit.PaletteColorStyle.Switch25
        Me.grpAD.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpAD.StateCommon.Border.Rounding = 2
        Me.grpAD.StateCommon.Border.Width = 1
        Me.grpAD.StateCommon.HeaderPrimary.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpAD.StateCommon.HeaderPrimary.Border.Rounding = 0
        Me.grpAD.StateCommon.HeaderPrimary.Content.Padding = New System.Windows.Forms.Padding(5, 5, -1, -1)
        Me.grpAD.StateCommon.HeaderPrimary.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grpAD.StateCommon.HeaderPrimary.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.grpAD.StateCommon.HeaderSecondary.Border.DrawBorders = CType(((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpAD.StateCommon.HeaderSecondary.Border.Rounding = 0
        Me.grpAD.StateCommon.HeaderSecondary.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpAD.StateCommon.HeaderSecondary.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.grpAD.TabIndex = 2
        Me.grpAD.ValuesPrimary.Heading = "Информация для пользователя"
        Me.grpAD.ValuesPrimary.Image = My.Resources.Resources.pic_info
        Me.grpAD.ValuesSecondary.Heading = "RadioClicker © WELRERO Development. Все права защищены."
        '
        'btnClose
        '
        Me.btnClose.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.btnClose.UniqueName = "7BF958BE548F45797BF958BE548F4579"
        '
        'pnlSoft2008
        '
        Me.pnlSoft2008.Controls.Add(Me.lnkMoreInfo)
        Me.pnlSoft2008.Controls.Add(Me.lblTxt1Soft2008)
        Me.pnlSoft2008.Controls.Add(Me.lblTxt2Soft2008)
        Me.pnlSoft2008.Location = New System.Drawing.Point(19, 35)
        Me.pnlSoft2008.Name = "pnlSoft2008"
        Me.pnlSoft2008.Size = New System.Drawing.Size(395, 111)
        Me.pnlSoft2008.StateCommon.Color1 = System.Drawing.Color.Honeydew
        Me.pnlSoft2008.StateCommon.ColorStyle = ComponentFactory.Krypton.Toolkit.PaletteColorStyle.Switch25
        Me.pnlSoft2008.TabIndex = 1
        '
        'lnkMoreInfo
        '
        Me.lnkMoreInfo.Location = New System.Drawing.Point(47, 83)
        Me.lnkMoreInfo.Name = "lnkMoreInfo"
        Me.lnkMoreInfo.Size = New System.Drawing.Size(301, 17)
        Me.lnkMoreInfo.StateCommon.Image.ImageH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.lnkMoreInfo.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lnkMoreInfo.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lnkMoreInfo.TabIndex = 1
        Me.lnkMoreInfo.Values.Image = My.Resources.Resources.pic_green
        Me.lnkMoreInfo.Values.Text = "Для голосования достаточно перейти по этой ссылке"
        '
        'lblTxt1Soft2008
        '
        Me.lblTxt1Soft2008.Location = New System.Drawing.Point(45, 46)
        Me.lblTxt1Soft2008.Name = "lblTxt1Soft2008"
        Me.lblTxt1Soft2008.Size = New System.Drawing.Size(307, 30)
        Me.lblTxt1Soft2008.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTxt1Soft2008.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lblTxt1Soft2008.TabIndex = 0
        Me.lblTxt1Soft2008.TabStop = False
        Me.lblTxt1Soft2008.Values.Text = "RadioClicker номинирован на премию «Софт Года 2009»," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "поддержите любимый приёмник и проголосуйте за нас."
        '
        'lblTxt2Soft2008
        '
        Me.lblTxt2Soft2008.Location = New System.Drawing.Point(39, 6)
        Me.lblTxt2Soft2008.Name = "lblTxt2Soft2008"
        Me.lblTxt2Soft2008.Size = New System.Drawing.Size(316, 34)
        Me.lblTxt2Soft2008.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTxt2Soft2008.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lblTxt2Soft2008.TabIndex = 0
        Me.lblTxt2Soft2008.TabStop = False
        Me.lblTxt2Soft2008.Values.Image = My.Resources.Resources.pic_warning
        Me.lblTxt2Soft2008.Values.Text = "Национальная премия «Софт Года 2009»."
        '
        'lblTxt3Soft2008
        '
        Me.lblTxt3Soft2008.Location = New System.Drawing.Point(134, 155)
        Me.lblTxt3Soft2008.Name = "lblTxt3Soft2008"
        Me.lblTxt3Soft2008.Size = New System.Drawing.Size(279, 14)
        Me.lblTxt3Soft2008.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTxt3Soft2008.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lblTxt3Soft2008.TabIndex = 0
        Me.lblTxt3Soft2008.TabStop = False
        Me.lblTxt3Soft2008.Values.Text = "Спасибо за ваш выбор! С уважением, коллектив РадиоКликер."
        '
        'lblTxt1
        '
        Me.lblTxt1.Location = New System.Drawing.Point(15, 10)
        Me.lblTxt1.Name = "lblTxt1"
        Me.lblTxt1.Size = New System.Drawing.Size(402, 17)
        Me.lblTxt1.StateCommon.ShortText.Color1 = System.Drawing.Color.Green
        Me.lblTxt1.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTxt1.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lblTxt1.TabIndex = 0
        Me.lblTxt1.TabStop = False
        Me.lblTxt1.Values.Text = "Вниманию пользователей предлагаем следующую информацию:"
        '
        'frmAD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Purple
        Me.ClientSize = New System.Drawing.Size(435, 233)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAD"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Purple
        CType(Me.grpAD.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAD.Panel.ResumeLayout(False)
        Me.grpAD.Panel.PerformLayout()
        CType(Me.grpAD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAD.ResumeLayout(False)
        CType(Me.pnlSoft2008, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSoft2008.ResumeLayout(False)
        Me.pnlSoft2008.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAD As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents btnClose As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents pnlSoft2008 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents lblTxt3Soft2008 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblTxt1Soft2008 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblTxt2Soft2008 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblTxt1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lnkMoreInfo As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
End Class
