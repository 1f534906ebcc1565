<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Info = New System.Windows.Forms.Label()
        Me.Label_Install_Info = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_install_4ChCapture = New System.Windows.Forms.Button()
        Me.btn_install_MediaCompare = New System.Windows.Forms.Button()
        Me.btn_install_TvControl = New System.Windows.Forms.Button()
        Me.btn_install_MediaUploader = New System.Windows.Forms.Button()
        Me.btn_install_MediaCatalog = New System.Windows.Forms.Button()
        Me.btn_install_EncoderServer = New System.Windows.Forms.Button()
        Me.btn_install_MbCore = New System.Windows.Forms.Button()
        Me.btn_install_VideoEditor = New System.Windows.Forms.Button()
        Me.btn_install_PlayoutCG = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_install_4ChPlayout_MediaLooks = New System.Windows.Forms.Button()
        Me.btn_install_4ChPlayServer_MediaLooks = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_install_ou_control = New System.Windows.Forms.Button()
        Me.AppDownloader_Worker = New System.ComponentModel.BackgroundWorker()
        Me.Installing_UI_Animation = New System.Windows.Forms.PictureBox()
        Me.btn_install_SharedMediaManager = New System.Windows.Forms.Button()
        Me.btn_install_ftpserver = New System.Windows.Forms.Button()
        Me.btn_install_AtemControl = New System.Windows.Forms.Button()
        Me.btn_install_MediaIngestTool = New System.Windows.Forms.Button()
        Me.btn_install_news = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btn_install_epg = New System.Windows.Forms.Button()
        CType(Me.Installing_UI_Animation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Info
        '
        Me.Label_Info.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Info.ForeColor = System.Drawing.Color.White
        Me.Label_Info.Location = New System.Drawing.Point(9, 543)
        Me.Label_Info.Name = "Label_Info"
        Me.Label_Info.Size = New System.Drawing.Size(556, 23)
        Me.Label_Info.TabIndex = 6
        Me.Label_Info.Text = "Choose product"
        Me.Label_Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Install_Info
        '
        Me.Label_Install_Info.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Install_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Install_Info.ForeColor = System.Drawing.Color.White
        Me.Label_Install_Info.Location = New System.Drawing.Point(12, 511)
        Me.Label_Install_Info.Name = "Label_Install_Info"
        Me.Label_Install_Info.Size = New System.Drawing.Size(553, 23)
        Me.Label_Install_Info.TabIndex = 7
        Me.Label_Install_Info.Text = "-"
        Me.Label_Install_Info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(213, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(162, 20)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Remote TV Control"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(14, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Encoders / Editors / Capture"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(14, 303)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 20)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Playout Control"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(283, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 20)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Tools"
        '
        'btn_install_4ChCapture
        '
        Me.btn_install_4ChCapture.BackgroundImage = My.Resources.Resources._1492454024_player_record
        Me.btn_install_4ChCapture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_4ChCapture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_4ChCapture.Location = New System.Drawing.Point(158, 217)
        Me.btn_install_4ChCapture.Name = "btn_install_4ChCapture"
        Me.btn_install_4ChCapture.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_4ChCapture.TabIndex = 14
        Me.btn_install_4ChCapture.Tag = "4 Channel Capture"
        Me.btn_install_4ChCapture.UseVisualStyleBackColor = True
        '
        'btn_install_MediaCompare
        '
        Me.btn_install_MediaCompare.BackgroundImage = My.Resources.Resources.compare_128
        Me.btn_install_MediaCompare.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_MediaCompare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_MediaCompare.Location = New System.Drawing.Point(497, 217)
        Me.btn_install_MediaCompare.Name = "btn_install_MediaCompare"
        Me.btn_install_MediaCompare.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_MediaCompare.TabIndex = 13
        Me.btn_install_MediaCompare.Tag = "Media Format Tester"
        Me.btn_install_MediaCompare.UseVisualStyleBackColor = True
        '
        'btn_install_TvControl
        '
        Me.btn_install_TvControl.BackgroundImage = My.Resources.Resources.tv
        Me.btn_install_TvControl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_TvControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_TvControl.Location = New System.Drawing.Point(217, 92)
        Me.btn_install_TvControl.Name = "btn_install_TvControl"
        Me.btn_install_TvControl.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_TvControl.TabIndex = 0
        Me.btn_install_TvControl.Tag = "Playlist Editor"
        Me.btn_install_TvControl.UseVisualStyleBackColor = True
        '
        'btn_install_MediaUploader
        '
        Me.btn_install_MediaUploader.BackgroundImage = My.Resources.Resources.EarthUpload
        Me.btn_install_MediaUploader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_MediaUploader.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_MediaUploader.Location = New System.Drawing.Point(497, 92)
        Me.btn_install_MediaUploader.Name = "btn_install_MediaUploader"
        Me.btn_install_MediaUploader.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_MediaUploader.TabIndex = 2
        Me.btn_install_MediaUploader.Tag = "Media Uploader"
        Me.btn_install_MediaUploader.UseVisualStyleBackColor = True
        '
        'btn_install_MediaCatalog
        '
        Me.btn_install_MediaCatalog.BackgroundImage = My.Resources.Resources._1449793240_vector_66_13
        Me.btn_install_MediaCatalog.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_MediaCatalog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_MediaCatalog.Location = New System.Drawing.Point(287, 92)
        Me.btn_install_MediaCatalog.Name = "btn_install_MediaCatalog"
        Me.btn_install_MediaCatalog.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_MediaCatalog.TabIndex = 1
        Me.btn_install_MediaCatalog.Tag = "Media Catalog"
        Me.btn_install_MediaCatalog.UseVisualStyleBackColor = True
        '
        'btn_install_EncoderServer
        '
        Me.btn_install_EncoderServer.BackgroundImage = My.Resources.Resources._1452279123_iSync
        Me.btn_install_EncoderServer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_EncoderServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_EncoderServer.Location = New System.Drawing.Point(88, 217)
        Me.btn_install_EncoderServer.Name = "btn_install_EncoderServer"
        Me.btn_install_EncoderServer.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_EncoderServer.TabIndex = 3
        Me.btn_install_EncoderServer.Tag = "Encoder Server"
        Me.btn_install_EncoderServer.UseVisualStyleBackColor = True
        '
        'btn_install_MbCore
        '
        Me.btn_install_MbCore.BackgroundImage = My.Resources.Resources._1448761161_button_25
        Me.btn_install_MbCore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_MbCore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_MbCore.Location = New System.Drawing.Point(88, 92)
        Me.btn_install_MbCore.Name = "btn_install_MbCore"
        Me.btn_install_MbCore.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_MbCore.TabIndex = 4
        Me.btn_install_MbCore.Tag = "Core Agent"
        Me.btn_install_MbCore.UseVisualStyleBackColor = True
        '
        'btn_install_VideoEditor
        '
        Me.btn_install_VideoEditor.BackgroundImage = My.Resources.Resources.video_play_4_128
        Me.btn_install_VideoEditor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_VideoEditor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_VideoEditor.Location = New System.Drawing.Point(18, 217)
        Me.btn_install_VideoEditor.Name = "btn_install_VideoEditor"
        Me.btn_install_VideoEditor.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_VideoEditor.TabIndex = 15
        Me.btn_install_VideoEditor.Tag = "Advanced Video Editor"
        Me.btn_install_VideoEditor.UseVisualStyleBackColor = True
        '
        'btn_install_PlayoutCG
        '
        Me.btn_install_PlayoutCG.BackgroundImage = My.Resources.Resources._8_old_tv_png_image_thumb
        Me.btn_install_PlayoutCG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_PlayoutCG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_PlayoutCG.Location = New System.Drawing.Point(18, 337)
        Me.btn_install_PlayoutCG.Name = "btn_install_PlayoutCG"
        Me.btn_install_PlayoutCG.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_PlayoutCG.TabIndex = 17
        Me.btn_install_PlayoutCG.Tag = "Online Playout Control"
        Me.btn_install_PlayoutCG.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(283, 303)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 20)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Servers"
        '
        'btn_install_4ChPlayout_MediaLooks
        '
        Me.btn_install_4ChPlayout_MediaLooks.BackgroundImage = My.Resources.Resources.osa_server_media
        Me.btn_install_4ChPlayout_MediaLooks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_4ChPlayout_MediaLooks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_4ChPlayout_MediaLooks.Location = New System.Drawing.Point(88, 337)
        Me.btn_install_4ChPlayout_MediaLooks.Name = "btn_install_4ChPlayout_MediaLooks"
        Me.btn_install_4ChPlayout_MediaLooks.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_4ChPlayout_MediaLooks.TabIndex = 19
        Me.btn_install_4ChPlayout_MediaLooks.Tag = "4 Ch Playout Control"
        Me.btn_install_4ChPlayout_MediaLooks.UseVisualStyleBackColor = True
        '
        'btn_install_4ChPlayServer_MediaLooks
        '
        Me.btn_install_4ChPlayServer_MediaLooks.BackgroundImage = My.Resources.Resources._1448759684_button_16
        Me.btn_install_4ChPlayServer_MediaLooks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_4ChPlayServer_MediaLooks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_4ChPlayServer_MediaLooks.Location = New System.Drawing.Point(287, 337)
        Me.btn_install_4ChPlayServer_MediaLooks.Name = "btn_install_4ChPlayServer_MediaLooks"
        Me.btn_install_4ChPlayServer_MediaLooks.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_4ChPlayServer_MediaLooks.TabIndex = 20
        Me.btn_install_4ChPlayServer_MediaLooks.Tag = "4 Channels Playout Server"
        Me.btn_install_4ChPlayServer_MediaLooks.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(14, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 20)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = " Core"
        '
        'btn_install_ou_control
        '
        Me.btn_install_ou_control.BackgroundImage = My.Resources.Resources.BriraRioCore_64x64
        Me.btn_install_ou_control.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_ou_control.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_ou_control.Location = New System.Drawing.Point(18, 92)
        Me.btn_install_ou_control.Name = "btn_install_ou_control"
        Me.btn_install_ou_control.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_ou_control.TabIndex = 22
        Me.btn_install_ou_control.Tag = "OU Control"
        Me.btn_install_ou_control.UseVisualStyleBackColor = True
        '
        'AppDownloader_Worker
        '
        Me.AppDownloader_Worker.WorkerReportsProgress = True
        Me.AppDownloader_Worker.WorkerSupportsCancellation = True
        '
        'Installing_UI_Animation
        '
        Me.Installing_UI_Animation.Image = My.Resources.Resources.loading6
        Me.Installing_UI_Animation.Location = New System.Drawing.Point(255, 437)
        Me.Installing_UI_Animation.Name = "Installing_UI_Animation"
        Me.Installing_UI_Animation.Size = New System.Drawing.Size(64, 59)
        Me.Installing_UI_Animation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Installing_UI_Animation.TabIndex = 23
        Me.Installing_UI_Animation.TabStop = False
        Me.Installing_UI_Animation.Visible = False
        '
        'btn_install_SharedMediaManager
        '
        Me.btn_install_SharedMediaManager.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_SharedMediaManager.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_SharedMediaManager.Location = New System.Drawing.Point(357, 92)
        Me.btn_install_SharedMediaManager.Name = "btn_install_SharedMediaManager"
        Me.btn_install_SharedMediaManager.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_SharedMediaManager.TabIndex = 24
        Me.btn_install_SharedMediaManager.Tag = "Shared Media Manager"
        Me.btn_install_SharedMediaManager.UseVisualStyleBackColor = True
        '
        'btn_install_ftpserver
        '
        Me.btn_install_ftpserver.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_ftpserver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_ftpserver.Location = New System.Drawing.Point(357, 337)
        Me.btn_install_ftpserver.Name = "btn_install_ftpserver"
        Me.btn_install_ftpserver.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_ftpserver.TabIndex = 25
        Me.btn_install_ftpserver.Tag = "FTP Server"
        Me.btn_install_ftpserver.UseVisualStyleBackColor = True
        '
        'btn_install_AtemControl
        '
        Me.btn_install_AtemControl.BackgroundImage = My.Resources.Resources.BMD_Logo
        Me.btn_install_AtemControl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn_install_AtemControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_AtemControl.Location = New System.Drawing.Point(427, 217)
        Me.btn_install_AtemControl.Name = "btn_install_AtemControl"
        Me.btn_install_AtemControl.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_AtemControl.TabIndex = 26
        Me.btn_install_AtemControl.Tag = "ATEM Controller"
        Me.btn_install_AtemControl.UseVisualStyleBackColor = True
        '
        'btn_install_MediaIngestTool
        '
        Me.btn_install_MediaIngestTool.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_MediaIngestTool.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_MediaIngestTool.Location = New System.Drawing.Point(427, 92)
        Me.btn_install_MediaIngestTool.Name = "btn_install_MediaIngestTool"
        Me.btn_install_MediaIngestTool.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_MediaIngestTool.TabIndex = 27
        Me.btn_install_MediaIngestTool.Tag = "Media Ingest Tool"
        Me.btn_install_MediaIngestTool.UseVisualStyleBackColor = True
        '
        'btn_install_news
        '
        Me.btn_install_news.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_news.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_news.Location = New System.Drawing.Point(287, 217)
        Me.btn_install_news.Name = "btn_install_news"
        Me.btn_install_news.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_news.TabIndex = 28
        Me.btn_install_news.Tag = "Video Ware News"
        Me.btn_install_news.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(8, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(557, 42)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "VIDEO WARE APPLICATIONS"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_install_epg
        '
        Me.btn_install_epg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_install_epg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_install_epg.Location = New System.Drawing.Point(357, 217)
        Me.btn_install_epg.Name = "btn_install_epg"
        Me.btn_install_epg.Size = New System.Drawing.Size(64, 59)
        Me.btn_install_epg.TabIndex = 30
        Me.btn_install_epg.Tag = "EPG Export"
        Me.btn_install_epg.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ClientSize = New System.Drawing.Size(577, 578)
        Me.Controls.Add(Me.btn_install_epg)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btn_install_news)
        Me.Controls.Add(Me.btn_install_MediaIngestTool)
        Me.Controls.Add(Me.btn_install_AtemControl)
        Me.Controls.Add(Me.btn_install_ftpserver)
        Me.Controls.Add(Me.btn_install_SharedMediaManager)
        Me.Controls.Add(Me.Installing_UI_Animation)
        Me.Controls.Add(Me.btn_install_ou_control)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btn_install_4ChPlayServer_MediaLooks)
        Me.Controls.Add(Me.btn_install_4ChPlayout_MediaLooks)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btn_install_PlayoutCG)
        Me.Controls.Add(Me.btn_install_VideoEditor)
        Me.Controls.Add(Me.btn_install_4ChCapture)
        Me.Controls.Add(Me.btn_install_MediaCompare)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_Install_Info)
        Me.Controls.Add(Me.Label_Info)
        Me.Controls.Add(Me.btn_install_TvControl)
        Me.Controls.Add(Me.btn_install_MediaUploader)
        Me.Controls.Add(Me.btn_install_MediaCatalog)
        Me.Controls.Add(Me.btn_install_EncoderServer)
        Me.Controls.Add(Me.btn_install_MbCore)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Video Ware Products Installer"
        CType(Me.Installing_UI_Animation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_install_MbCore As System.Windows.Forms.Button
    Friend WithEvents btn_install_EncoderServer As System.Windows.Forms.Button
    Friend WithEvents btn_install_MediaCatalog As System.Windows.Forms.Button
    Friend WithEvents btn_install_MediaUploader As System.Windows.Forms.Button
    Friend WithEvents btn_install_TvControl As System.Windows.Forms.Button
    Friend WithEvents Label_Info As System.Windows.Forms.Label
    Friend WithEvents Label_Install_Info As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn_install_MediaCompare As System.Windows.Forms.Button
    Friend WithEvents btn_install_4ChCapture As System.Windows.Forms.Button
    Friend WithEvents btn_install_VideoEditor As System.Windows.Forms.Button
    Friend WithEvents btn_install_PlayoutCG As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_install_4ChPlayout_MediaLooks As System.Windows.Forms.Button
    Friend WithEvents btn_install_4ChPlayServer_MediaLooks As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn_install_ou_control As System.Windows.Forms.Button
    Friend WithEvents AppDownloader_Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Installing_UI_Animation As System.Windows.Forms.PictureBox
    Friend WithEvents btn_install_SharedMediaManager As System.Windows.Forms.Button
    Friend WithEvents btn_install_ftpserver As System.Windows.Forms.Button
    Friend WithEvents btn_install_AtemControl As System.Windows.Forms.Button
    Friend WithEvents btn_install_MediaIngestTool As System.Windows.Forms.Button
    Friend WithEvents btn_install_news As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btn_install_epg As System.Windows.Forms.Button


End Class
