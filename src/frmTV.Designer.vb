<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTV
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTV))
        Me.pnlBG = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.pnl_ChannelsList = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.lstChannels = New ComponentFactory.Krypton.Toolkit.KryptonListBox
        Me.TvPlayer = New AxWMPLib.AxWindowsMediaPlayer
        Me.pnl_Controls = New ComponentFactory.Krypton.Toolkit.KryptonPanel
        Me.grpPlayStatus = New ComponentFactory.Krypton.Toolkit.KryptonGroup
        Me.lblPlayerStatus = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.lblVolLevel = New ComponentFactory.Krypton.Toolkit.KryptonLabel
        Me.pbFrmResizer = New System.Windows.Forms.PictureBox
        Me.btnTvShowChLst = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton
        Me.btnTvRefresh = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnTvPause = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnTvVolDown = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnTvVolUp = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.btnTopMost = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny
        Me.tmrTvPlayerStatus = New System.Windows.Forms.Timer(Me.components)
        Me.ttipTVWin = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.pnlBG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBG.SuspendLayout()
        CType(Me.pnl_ChannelsList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_ChannelsList.SuspendLayout()
        CType(Me.TvPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnl_Controls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Controls.SuspendLayout()
        CType(Me.grpPlayStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpPlayStatus.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPlayStatus.Panel.SuspendLayout()
        Me.grpPlayStatus.SuspendLayout()
        CType(Me.pbFrmResizer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBG
        '
        Me.pnlBG.AutoSize = True
        Me.pnlBG.Controls.Add(Me.TvPlayer)
        Me.pnlBG.Controls.Add(Me.pnl_ChannelsList)
        Me.pnlBG.Controls.Add(Me.pnl_Controls)
        Me.pnlBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBG.Location = New System.Drawing.Point(0, 0)
        Me.pnlBG.Name = "pnlBG"
        Me.pnlBG.Size = New System.Drawing.Size(339, 287)
        Me.pnlBG.TabIndex = 0
        '
        'pnl_ChannelsList
        '
        Me.pnl_ChannelsList.Controls.Add(Me.lstChannels)
        Me.pnl_ChannelsList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_ChannelsList.Location = New System.Drawing.Point(0, 144)
        Me.pnl_ChannelsList.Name = "pnl_ChannelsList"
        Me.pnl_ChannelsList.Size = New System.Drawing.Size(339, 111)
        Me.pnl_ChannelsList.TabIndex = 0
        '
        'lstChannels
        '
        Me.lstChannels.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstChannels.Location = New System.Drawing.Point(4, 5)
        Me.lstChannels.Name = "lstChannels"
        Me.lstChannels.Size = New System.Drawing.Size(331, 101)
        Me.lstChannels.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.lstChannels.StateCommon.Border.Rounding = 2
        Me.lstChannels.StateCommon.Item.Content.LongText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lstChannels.StateCommon.Item.Content.LongText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lstChannels.StateCommon.Item.Content.Padding = New System.Windows.Forms.Padding(1)
        Me.lstChannels.StateCommon.Item.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lstChannels.StateCommon.Item.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lstChannels.TabIndex = 6
        '
        'TvPlayer
        '
        Me.TvPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TvPlayer.Enabled = True
        Me.TvPlayer.Location = New System.Drawing.Point(0, 0)
        Me.TvPlayer.Name = "TvPlayer"
        Me.TvPlayer.OcxState = CType(resources.GetObject("TvPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.TvPlayer.Size = New System.Drawing.Size(339, 144)
        Me.TvPlayer.TabIndex = 0
        Me.TvPlayer.TabStop = False
        '
        'pnl_Controls
        '
        Me.pnl_Controls.Controls.Add(Me.grpPlayStatus)
        Me.pnl_Controls.Controls.Add(Me.pbFrmResizer)
        Me.pnl_Controls.Controls.Add(Me.btnTvShowChLst)
        Me.pnl_Controls.Controls.Add(Me.btnTvRefresh)
        Me.pnl_Controls.Controls.Add(Me.btnTvPause)
        Me.pnl_Controls.Controls.Add(Me.btnTvVolDown)
        Me.pnl_Controls.Controls.Add(Me.btnTvVolUp)
        Me.pnl_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_Controls.Location = New System.Drawing.Point(0, 255)
        Me.pnl_Controls.Name = "pnl_Controls"
        Me.pnl_Controls.Size = New System.Drawing.Size(339, 32)
        Me.pnl_Controls.TabIndex = 0
        '
        'grpPlayStatus
        '
        Me.grpPlayStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPlayStatus.Location = New System.Drawing.Point(138, 4)
        Me.grpPlayStatus.Name = "grpPlayStatus"
        '
        'grpPlayStatus.Panel
        '
        Me.grpPlayStatus.Panel.Controls.Add(Me.lblPlayerStatus)
        Me.grpPlayStatus.Panel.Controls.Add(Me.lblVolLevel)
        Me.grpPlayStatus.Size = New System.Drawing.Size(197, 24)
        Me.grpPlayStatus.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.grpPlayStatus.StateCommon.Border.Rounding = 2
        Me.grpPlayStatus.TabIndex = 0
        '
        'lblPlayerStatus
        '
        Me.lblPlayerStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPlayerStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblPlayerStatus.Name = "lblPlayerStatus"
        Me.lblPlayerStatus.Size = New System.Drawing.Size(159, 20)
        Me.lblPlayerStatus.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPlayerStatus.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lblPlayerStatus.TabIndex = 0
        Me.lblPlayerStatus.TabStop = False
        Me.lblPlayerStatus.Values.Text = "<--- список каналов"
        '
        'lblVolLevel
        '
        Me.lblVolLevel.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblVolLevel.Location = New System.Drawing.Point(159, 0)
        Me.lblVolLevel.Name = "lblVolLevel"
        Me.lblVolLevel.Size = New System.Drawing.Size(34, 20)
        Me.lblVolLevel.StateCommon.ShortText.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVolLevel.StateCommon.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.lblVolLevel.TabIndex = 0
        Me.lblVolLevel.TabStop = False
        Me.lblVolLevel.Values.Text = "гр. ---"
        '
        'pbFrmResizer
        '
        Me.pbFrmResizer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbFrmResizer.BackColor = System.Drawing.Color.Transparent
        Me.pbFrmResizer.Image = My.Resources.Resources.pic_winresizer
        Me.pbFrmResizer.Location = New System.Drawing.Point(334, 27)
        Me.pbFrmResizer.Name = "pbFrmResizer"
        Me.pbFrmResizer.Size = New System.Drawing.Size(5, 5)
        Me.pbFrmResizer.TabIndex = 6
        Me.pbFrmResizer.TabStop = False
        '
        'btnTvShowChLst
        '
        Me.btnTvShowChLst.Checked = True
        Me.btnTvShowChLst.Location = New System.Drawing.Point(108, 4)
        Me.btnTvShowChLst.Name = "btnTvShowChLst"
        Me.btnTvShowChLst.Size = New System.Drawing.Size(24, 24)
        Me.btnTvShowChLst.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.btnTvShowChLst.StateCommon.Border.Rounding = 3
        Me.btnTvShowChLst.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnTvShowChLst.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnTvShowChLst.TabIndex = 1
        Me.ttipTVWin.SetToolTip(Me.btnTvShowChLst, "список каналов")
        Me.btnTvShowChLst.Values.Image = My.Resources.Resources.btn_channellst
        Me.btnTvShowChLst.Values.Text = ""
        '
        'btnTvRefresh
        '
        Me.btnTvRefresh.Location = New System.Drawing.Point(4, 4)
        Me.btnTvRefresh.Name = "btnTvRefresh"
        Me.btnTvRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnTvRefresh.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.btnTvRefresh.StateCommon.Border.Rounding = 3
        Me.btnTvRefresh.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnTvRefresh.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnTvRefresh.TabIndex = 2
        Me.ttipTVWin.SetToolTip(Me.btnTvRefresh, "перезапуск")
        Me.btnTvRefresh.Values.Image = My.Resources.Resources.btn_refresh
        Me.btnTvRefresh.Values.Text = ""
        '
        'btnTvPause
        '
        Me.btnTvPause.Location = New System.Drawing.Point(30, 4)
        Me.btnTvPause.Name = "btnTvPause"
        Me.btnTvPause.Size = New System.Drawing.Size(24, 24)
        Me.btnTvPause.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.btnTvPause.StateCommon.Border.Rounding = 3
        Me.btnTvPause.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnTvPause.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnTvPause.TabIndex = 3
        Me.ttipTVWin.SetToolTip(Me.btnTvPause, "пауза")
        Me.btnTvPause.Values.Image = My.Resources.Resources.btn_pause
        Me.btnTvPause.Values.Text = ""
        '
        'btnTvVolDown
        '
        Me.btnTvVolDown.Location = New System.Drawing.Point(56, 4)
        Me.btnTvVolDown.Name = "btnTvVolDown"
        Me.btnTvVolDown.Size = New System.Drawing.Size(24, 24)
        Me.btnTvVolDown.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.btnTvVolDown.StateCommon.Border.Rounding = 3
        Me.btnTvVolDown.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnTvVolDown.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnTvVolDown.TabIndex = 4
        Me.ttipTVWin.SetToolTip(Me.btnTvVolDown, "громкость ниже")
        Me.btnTvVolDown.Values.Image = My.Resources.Resources.btn_voldown
        Me.btnTvVolDown.Values.Text = ""
        '
        'btnTvVolUp
        '
        Me.btnTvVolUp.Location = New System.Drawing.Point(82, 4)
        Me.btnTvVolUp.Name = "btnTvVolUp"
        Me.btnTvVolUp.Size = New System.Drawing.Size(24, 24)
        Me.btnTvVolUp.StateCommon.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                    Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.btnTvVolUp.StateCommon.Border.Rounding = 3
        Me.btnTvVolUp.StateCommon.Content.ShortText.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnTvVolUp.StateCommon.Content.ShortText.Hint = ComponentFactory.Krypton.Toolkit.PaletteTextHint.AntiAlias
        Me.btnTvVolUp.TabIndex = 5
        Me.ttipTVWin.SetToolTip(Me.btnTvVolUp, "громкость выше")
        Me.btnTvVolUp.Values.Image = My.Resources.Resources.btn_volup
        Me.btnTvVolUp.Values.Text = ""
        '
        'btnTopMost
        '
        Me.btnTopMost.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.ArrowUp
        Me.btnTopMost.UniqueName = "38DFAFF12C164D7338DFAFF12C164D73"
        '
        'tmrTvPlayerStatus
        '
        '
        'ttipTVWin
        '
        Me.ttipTVWin.BackColor = System.Drawing.Color.White
        Me.ttipTVWin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'frmTV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.btnTopMost})
        Me.ClientSize = New System.Drawing.Size(339, 287)
        Me.Controls.Add(Me.pnlBG)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(189, 202)
        Me.Name = "frmTV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "---"
        CType(Me.pnlBG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBG.ResumeLayout(False)
        CType(Me.pnl_ChannelsList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_ChannelsList.ResumeLayout(False)
        CType(Me.TvPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnl_Controls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Controls.ResumeLayout(False)
        CType(Me.grpPlayStatus.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPlayStatus.Panel.ResumeLayout(False)
        Me.grpPlayStatus.Panel.PerformLayout()
        CType(Me.grpPlayStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPlayStatus.ResumeLayout(False)
        CType(Me.pbFrmResizer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlBG As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents pnl_ChannelsList As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents pnl_Controls As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents pbFrmResizer As System.Windows.Forms.PictureBox
    Friend WithEvents btnTvShowChLst As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents btnTvRefresh As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents lblPlayerStatus As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents btnTvPause As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnTvVolDown As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnTvVolUp As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents btnTopMost As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents tmrTvPlayerStatus As System.Windows.Forms.Timer
    Friend WithEvents TvPlayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents ttipTVWin As System.Windows.Forms.ToolTip
    Friend WithEvents lstChannels As ComponentFactory.Krypton.Toolkit.KryptonListBox
    Friend WithEvents grpPlayStatus As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents lblVolLevel As ComponentFactory.Krypton.Toolkit.KryptonLabel
End Class
