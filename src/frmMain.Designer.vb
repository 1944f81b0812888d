<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Me.pnlBG = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.grpStations = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
        Me.lstStations = New ComponentFactory.Krypton.Toolkit.KryptonListBox
        Me.cntStations = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cntAddFavorite = New System.Windows.Forms.ToolStripMenuItem
        Me.cntDelFavorite = New System.Windows.Forms.ToolStripMenuItem
        Me.lstSections = New ComponentFactory.Krypton.Toolkit.KryptonListBox
        Me.grpPlayStatus = New ComponentFactory.Krypton.Toolkit.KryptonGroup
        Me.lblSongInfo = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblPlayerStatus = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblVolLevel = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.pnl_Controls = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.btnStop = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnVolDown = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnVolUp = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnRecord = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton
        Me.btnQualityLow = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton
        Me.btnQualityNormal = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton
        Me.btnQualityHigh = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton
        Me.btnTV = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.ttipMainWin = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pnlBG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBG.SuspendLayout()
        CType(Me.grpStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpStations.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStations.Panel.SuspendLayout()
        Me.grpStations.SuspendLayout()
        Me.cntStations.SuspendLayout()
        CType(Me.grpPlayStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpPlayStatus.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPlayStatus.Panel.SuspendLayout()
        Me.grpPlayStatus.SuspendLayout()
        CType(Me.pnl_Controls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Controls.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBG
        '
        Me.pnlBG.Controls.Add(Me.grpStations)
        Me.pnlBG.Controls.Add(Me.grpPlayStatus)
        Me.pnlBG.Controls.Add(Me.pnl_Controls)
        Me.pnlBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBG.Location = New System.Drawing.Point(0, 0)
        Me.pnlBG.Name = "pnlBG"
        Me.pnlBG.Size = New System.Drawing.Size(380, 400)
        Me.pnlBG.TabIndex = 0
        '
        'grpStations
        '
        Me.grpStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpStations.Location = New System.Drawing.Point(0, 0)
        Me.grpStations.Name = "grpStations"
        '
        'grpStations.Panel
        '
        Me.grpStations.Panel.Controls.Add(Me.lstStations)
        Me.grpStations.Panel.Controls.Add(Me.lstSections)
        Me.grpStations.Size = New System.Drawing.Size(380, 312)
        Me.grpStations.TabIndex = 0
        Me.grpStations.ValuesPrimary.Heading = "Радиостанции"
        Me.grpStations.ValuesPrimary.Image = My.Resources.Resources.logo96
        Me.grpStations.ValuesSecondary.Heading = ""
        '
        'lstStations
        '
        Me.lstStations.ContextMenuStrip = Me.cntStations
        Me.lstStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstStations.Location = New System.Drawing.Point(120, 0)
        Me.lstStations.Name = "lstStations"
        Me.lstStations.Size = New System.Drawing.Size(258, 260)
        Me.lstStations.TabIndex = 1
        '
        'cntStations
        '
        Me.cntStations.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cntAddFavorite, Me.cntDelFavorite})
        Me.cntStations.Name = "cntStations"
        Me.cntStations.Size = New System.Drawing.Size(200, 48)
        '
        'cntAddFavorite
        '
        Me.cntAddFavorite.Image = My.Resources.Resources.pic_add
        Me.cntAddFavorite.Name = "cntAddFavorite"
        Me.cntAddFavorite.Size = New System.Drawing.Size(199, 22)
        Me.cntAddFavorite.Text = "Добавить в избранное"
        '
        'cntDelFavorite
        '
        Me.cntDelFavorite.Image = My.Resources.Resources.cnt_del
        Me.cntDelFavorite.Name = "cntDelFavorite"
        Me.cntDelFavorite.Size = New System.Drawing.Size(199, 22)
        Me.cntDelFavorite.Text = "Удалить из избранного"
        '
        'lstSections
        '
        Me.lstSections.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstSections.Location = New System.Drawing.Point(0, 0)
        Me.lstSections.Name = "lstSections"
        Me.lstSections.Size = New System.Drawing.Size(120, 260)
        Me.lstSections.TabIndex = 0
        '
        'grpPlayStatus
        '
        Me.grpPlayStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpPlayStatus.Location = New System.Drawing.Point(0, 312)
        Me.grpPlayStatus.Name = "grpPlayStatus"
        '
        'grpPlayStatus.Panel
        '
        Me.grpPlayStatus.Panel.Controls.Add(Me.lblSongInfo)
        Me.grpPlayStatus.Panel.Controls.Add(Me.lblPlayerStatus)
        Me.grpPlayStatus.Panel.Controls.Add(Me.lblVolLevel)
        Me.grpPlayStatus.Size = New System.Drawing.Size(380, 56)
        Me.grpPlayStatus.TabIndex = 1
        '
        'lblSongInfo
        '
        Me.lblSongInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSongInfo.Location = New System.Drawing.Point(0, 26)
        Me.lblSongInfo.Name = "lblSongInfo"
        Me.lblSongInfo.Size = New System.Drawing.Size(376, 26)
        Me.lblSongInfo.TabIndex = 0
        Me.lblSongInfo.TabStop = False
        Me.lblSongInfo.Values.Text = ""
        Me.lblSongInfo.Values.ExtraText = ""
        '
        'lblPlayerStatus
        '
        Me.lblPlayerStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPlayerStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblPlayerStatus.Name = "lblPlayerStatus"
        Me.lblPlayerStatus.Size = New System.Drawing.Size(336, 26)
        Me.lblPlayerStatus.TabIndex = 0
        Me.lblPlayerStatus.TabStop = False
        Me.lblPlayerStatus.Values.Text = "---"
        '
        'lblVolLevel
        '
        Me.lblVolLevel.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblVolLevel.Location = New System.Drawing.Point(336, 0)
        Me.lblVolLevel.Name = "lblVolLevel"
        Me.lblVolLevel.Size = New System.Drawing.Size(40, 52)
        Me.lblVolLevel.TabIndex = 0
        Me.lblVolLevel.TabStop = False
        Me.lblVolLevel.Values.Text = "гр. ---"
        '
        'pnl_Controls
        '
        Me.pnl_Controls.Controls.Add(Me.btnStop)
        Me.pnl_Controls.Controls.Add(Me.btnVolDown)
        Me.pnl_Controls.Controls.Add(Me.btnVolUp)
        Me.pnl_Controls.Controls.Add(Me.btnRecord)
        Me.pnl_Controls.Controls.Add(Me.btnQualityLow)
        Me.pnl_Controls.Controls.Add(Me.btnQualityNormal)
        Me.pnl_Controls.Controls.Add(Me.btnQualityHigh)
        Me.pnl_Controls.Controls.Add(Me.btnTV)
        Me.pnl_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_Controls.Location = New System.Drawing.Point(0, 368)
        Me.pnl_Controls.Name = "pnl_Controls"
        Me.pnl_Controls.Size = New System.Drawing.Size(380, 32)
        Me.pnl_Controls.TabIndex = 2
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(4, 4)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(24, 24)
        Me.btnStop.TabIndex = 0
        Me.ttipMainWin.SetToolTip(Me.btnStop, "стоп")
        Me.btnStop.Values.Image = My.Resources.Resources.btn_pause
        Me.btnStop.Values.Text = ""
        '
        'btnVolDown
        '
        Me.btnVolDown.Location = New System.Drawing.Point(30, 4)
        Me.btnVolDown.Name = "btnVolDown"
        Me.btnVolDown.Size = New System.Drawing.Size(24, 24)
        Me.btnVolDown.TabIndex = 1
        Me.ttipMainWin.SetToolTip(Me.btnVolDown, "громкость ниже")
        Me.btnVolDown.Values.Image = My.Resources.Resources.btn_voldown
        Me.btnVolDown.Values.Text = ""
        '
        'btnVolUp
        '
        Me.btnVolUp.Location = New System.Drawing.Point(56, 4)
        Me.btnVolUp.Name = "btnVolUp"
        Me.btnVolUp.Size = New System.Drawing.Size(24, 24)
        Me.btnVolUp.TabIndex = 2
        Me.ttipMainWin.SetToolTip(Me.btnVolUp, "громкость выше")
        Me.btnVolUp.Values.Image = My.Resources.Resources.btn_volup
        Me.btnVolUp.Values.Text = ""
        '
        'btnRecord
        '
        Me.btnRecord.Location = New System.Drawing.Point(82, 4)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(24, 24)
        Me.btnRecord.TabIndex = 3
        Me.ttipMainWin.SetToolTip(Me.btnRecord, "запись")
        Me.btnRecord.Values.Image = My.Resources.Resources.btn_record
        Me.btnRecord.Values.Text = ""
        '
        'btnQualityLow
        '
        Me.btnQualityLow.Location = New System.Drawing.Point(120, 4)
        Me.btnQualityLow.Name = "btnQualityLow"
        Me.btnQualityLow.Size = New System.Drawing.Size(24, 24)
        Me.btnQualityLow.TabIndex = 4
        Me.ttipMainWin.SetToolTip(Me.btnQualityLow, "низкое качество")
        Me.btnQualityLow.Values.Image = My.Resources.Resources.ico_num1
        Me.btnQualityLow.Values.Text = ""
        '
        'btnQualityNormal
        '
        Me.btnQualityNormal.Location = New System.Drawing.Point(146, 4)
        Me.btnQualityNormal.Name = "btnQualityNormal"
        Me.btnQualityNormal.Size = New System.Drawing.Size(24, 24)
        Me.btnQualityNormal.TabIndex = 5
        Me.ttipMainWin.SetToolTip(Me.btnQualityNormal, "среднее качество")
        Me.btnQualityNormal.Values.Image = My.Resources.Resources.ico_num2
        Me.btnQualityNormal.Values.Text = ""
        '
        'btnQualityHigh
        '
        Me.btnQualityHigh.Location = New System.Drawing.Point(172, 4)
        Me.btnQualityHigh.Name = "btnQualityHigh"
        Me.btnQualityHigh.Size = New System.Drawing.Size(24, 24)
        Me.btnQualityHigh.TabIndex = 6
        Me.ttipMainWin.SetToolTip(Me.btnQualityHigh, "высокое качество")
        Me.btnQualityHigh.Values.Image = My.Resources.Resources.ico_num3
        Me.btnQualityHigh.Values.Text = ""
        '
        'btnTV
        '
        Me.btnTV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTV.Location = New System.Drawing.Point(326, 4)
        Me.btnTV.Name = "btnTV"
        Me.btnTV.Size = New System.Drawing.Size(50, 24)
        Me.btnTV.TabIndex = 7
        Me.ttipMainWin.SetToolTip(Me.btnTV, "интернет-телевидение")
        Me.btnTV.Values.Text = "ТВ"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(380, 400)
        Me.Controls.Add(Me.pnlBG)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "---"
        CType(Me.pnlBG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBG.ResumeLayout(False)
        CType(Me.grpStations.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStations.Panel.ResumeLayout(False)
        CType(Me.grpStations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStations.ResumeLayout(False)
        Me.cntStations.ResumeLayout(False)
        CType(Me.grpPlayStatus.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPlayStatus.Panel.ResumeLayout(False)
        CType(Me.grpPlayStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPlayStatus.ResumeLayout(False)
        CType(Me.pnl_Controls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Controls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBG As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents grpStations As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents lstStations As ComponentFactory.Krypton.Toolkit.KryptonListBox
    Friend WithEvents cntStations As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cntAddFavorite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cntDelFavorite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstSections As ComponentFactory.Krypton.Toolkit.KryptonListBox
    Friend WithEvents grpPlayStatus As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents lblSongInfo As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblPlayerStatus As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents lblVolLevel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents pnl_Controls As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents btnStop As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnVolDown As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnVolUp As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnRecord As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents btnQualityLow As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents btnQualityNormal As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents btnQualityHigh As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents btnTV As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ttipMainWin As System.Windows.Forms.ToolTip
End Class
