<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームは Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して修正してください。  
    ' コード エディタを使って修正しないでください。

    Friend WithEvents ClickChk As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TxtNowBPM As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnSetBpm As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TxtStatusSys As System.Windows.Forms.Label
    Friend WithEvents TxtStatusAlbum As System.Windows.Forms.Label
    Friend WithEvents BtnPlay As System.Windows.Forms.Button
    'SysTrayコンポーネント
    Friend WithEvents SystemTrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents SystemtrayMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 元のサイズに戻すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictPacemaker As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents bgWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents TxtReleaseDate As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ClickChk = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.TxtNowBPM = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnSetBpm = New System.Windows.Forms.Button
        Me.TxtStatusAlbum = New System.Windows.Forms.Label
        Me.TxtStatusSys = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.BtnPlay = New System.Windows.Forms.Button
        Me.SystemTrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SystemtrayMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.元のサイズに戻すToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PictPacemaker = New System.Windows.Forms.PictureBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.bgWorker = New System.ComponentModel.BackgroundWorker
        Me.TxtReleaseDate = New System.Windows.Forms.Label
        Me.SystemtrayMenu.SuspendLayout()
        CType(Me.PictPacemaker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClickChk
        '
        Me.ClickChk.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClickChk.Location = New System.Drawing.Point(6, 7)
        Me.ClickChk.Name = "ClickChk"
        Me.ClickChk.Size = New System.Drawing.Size(80, 51)
        Me.ClickChk.TabIndex = 0
        Me.ClickChk.Text = "TAP ! BPM"
        Me.ClickChk.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(5, 158)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(121, 12)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.bpm-share.example/"
        '
        'TxtNowBPM
        '
        Me.TxtNowBPM.AutoSize = True
        Me.TxtNowBPM.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNowBPM.Location = New System.Drawing.Point(90, 7)
        Me.TxtNowBPM.Name = "TxtNowBPM"
        Me.TxtNowBPM.Size = New System.Drawing.Size(39, 19)
        Me.TxtNowBPM.TabIndex = 2
        Me.TxtNowBPM.Text = "BPM"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(92, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "bpm"
        '
        'BtnSetBpm
        '
        Me.BtnSetBpm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSetBpm.Location = New System.Drawing.Point(6, 55)
        Me.BtnSetBpm.Name = "BtnSetBpm"
        Me.BtnSetBpm.Size = New System.Drawing.Size(80, 24)
        Me.BtnSetBpm.TabIndex = 4
        Me.BtnSetBpm.Text = "BPM SET"
        Me.BtnSetBpm.UseVisualStyleBackColor = True
        '
        'TxtStatusAlbum
        '
        Me.TxtStatusAlbum.AutoSize = True
        Me.TxtStatusAlbum.Location = New System.Drawing.Point(11, 475)
        Me.TxtStatusAlbum.Name = "TxtStatusAlbum"
        Me.TxtStatusAlbum.Size = New System.Drawing.Size(56, 12)
        Me.TxtStatusAlbum.TabIndex = 8
        Me.TxtStatusAlbum.Text = "アルバム名"
        '
        'TxtStatusSys
        '
        Me.TxtStatusSys.AutoSize = True
        Me.TxtStatusSys.Location = New System.Drawing.Point(12, 453)
        Me.TxtStatusSys.Name = "TxtStatusSys"
        Me.TxtStatusSys.Size = New System.Drawing.Size(101, 12)
        Me.TxtStatusSys.TabIndex = 7
        Me.TxtStatusSys.Text = "iBPMカウンター起動"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(7, 84)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 27)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "<<"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(102, 84)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 27)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = ">>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BtnPlay
        '
        Me.BtnPlay.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPlay.Location = New System.Drawing.Point(33, 84)
        Me.BtnPlay.Name = "BtnPlay"
        Me.BtnPlay.Size = New System.Drawing.Size(70, 27)
        Me.BtnPlay.TabIndex = 31
        Me.BtnPlay.Text = "Play/Stop"
        Me.BtnPlay.UseVisualStyleBackColor = True
        '
        'SystemTrayIcon
        '
        Me.SystemTrayIcon.ContextMenuStrip = Me.SystemtrayMenu
        Me.SystemTrayIcon.Icon = CType(resources.GetObject("SystemTrayIcon.Icon"), System.Drawing.Icon)
        Me.SystemTrayIcon.Text = "iBPMCnounter"
        Me.SystemTrayIcon.Visible = True
        '
        'SystemtrayMenu
        '
        Me.SystemtrayMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.元のサイズに戻すToolStripMenuItem, Me.終了ToolStripMenuItem})
        Me.SystemtrayMenu.Name = "SystemtrayMenu"
        Me.SystemtrayMenu.Size = New System.Drawing.Size(173, 48)
        '
        '元のサイズに戻すToolStripMenuItem
        '
        Me.元のサイズに戻すToolStripMenuItem.Name = "元のサイズに戻すToolStripMenuItem"
        Me.元のサイズに戻すToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.元のサイズに戻すToolStripMenuItem.Text = "元のサイズに戻す"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        'PictPacemaker
        '
        Me.PictPacemaker.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictPacemaker.Image = CType(resources.GetObject("PictPacemaker.Image"), System.Drawing.Image)
        Me.PictPacemaker.InitialImage = Nothing
        Me.PictPacemaker.Location = New System.Drawing.Point(7, 117)
        Me.PictPacemaker.Name = "PictPacemaker"
        Me.PictPacemaker.Size = New System.Drawing.Size(16, 16)
        Me.PictPacemaker.TabIndex = 32
        Me.PictPacemaker.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 139)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(127, 16)
        Me.ProgressBar1.TabIndex = 34
        '
        'TxtReleaseDate
        '
        Me.TxtReleaseDate.AutoSize = True
        Me.TxtReleaseDate.Location = New System.Drawing.Point(35, 118)
        Me.TxtReleaseDate.Name = "TxtReleaseDate"
        Me.TxtReleaseDate.Size = New System.Drawing.Size(0, 12)
        Me.TxtReleaseDate.TabIndex = 35
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(137, 181)
        Me.Controls.Add(Me.TxtReleaseDate)
        Me.Controls.Add(Me.BtnPlay)
        Me.Controls.Add(Me.PictPacemaker)
        Me.Controls.Add(Me.TxtStatusAlbum)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TxtStatusSys)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.BtnSetBpm)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtNowBPM)
        Me.Controls.Add(Me.ClickChk)
        Me.Controls.Add(Me.LinkLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0.95
        Me.ShowInTaskbar = False
        Me.Text = "iBPMCounter"
        Me.SystemtrayMenu.ResumeLayout(False)
        CType(Me.PictPacemaker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
