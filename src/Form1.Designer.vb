<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.wow_infos = New System.Windows.Forms.PictureBox()
        Me.wow_cache = New System.Windows.Forms.PictureBox()
        Me.wow_realmlist = New System.Windows.Forms.PictureBox()
        Me.wow_site = New System.Windows.Forms.PictureBox()
        Me.wow_video = New System.Windows.Forms.PictureBox()
        Me.wow_dl = New System.Windows.Forms.PictureBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.wow_play = New System.Windows.Forms.PictureBox()
        Me.fermeture = New System.Windows.Forms.PictureBox()
        Me.aion_infos = New System.Windows.Forms.PictureBox()
        Me.aion_cache = New System.Windows.Forms.PictureBox()
        Me.aion_config = New System.Windows.Forms.PictureBox()
        Me.aion_site = New System.Windows.Forms.PictureBox()
        Me.aion_video = New System.Windows.Forms.PictureBox()
        Me.aion_dl = New System.Windows.Forms.PictureBox()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.aion_play = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wow_infos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wow_cache, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wow_realmlist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wow_site, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wow_video, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wow_dl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wow_play, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fermeture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.aion_infos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.aion_cache, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.aion_config, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.aion_site, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.aion_video, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.aion_dl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.aion_play, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.webviwer
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(405, 250)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(550, 447)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'WebView21
        '
        Me.WebView21.AllowExternalDrop = True
        Me.WebView21.CreationProperties = Nothing
        Me.WebView21.DefaultBackgroundColor = System.Drawing.Color.White
        Me.WebView21.Location = New System.Drawing.Point(529, 403)
        Me.WebView21.Name = "WebView21"
        Me.WebView21.Size = New System.Drawing.Size(318, 184)
        Me.WebView21.TabIndex = 1
        Me.WebView21.ZoomFactor = 1.0R
        '
        'wow_infos
        '
        Me.wow_infos.BackColor = System.Drawing.Color.Transparent
        Me.wow_infos.BackgroundImage = My.Resources.Resources.wow_infos
        Me.wow_infos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.wow_infos.Location = New System.Drawing.Point(961, 250)
        Me.wow_infos.Name = "wow_infos"
        Me.wow_infos.Size = New System.Drawing.Size(125, 50)
        Me.wow_infos.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wow_infos.TabIndex = 2
        Me.wow_infos.TabStop = False
        '
        'wow_cache
        '
        Me.wow_cache.BackColor = System.Drawing.Color.Transparent
        Me.wow_cache.BackgroundImage = My.Resources.Resources.wow_cache
        Me.wow_cache.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.wow_cache.Location = New System.Drawing.Point(961, 306)
        Me.wow_cache.Name = "wow_cache"
        Me.wow_cache.Size = New System.Drawing.Size(125, 50)
        Me.wow_cache.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wow_cache.TabIndex = 3
        Me.wow_cache.TabStop = False
        '
        'wow_realmlist
        '
        Me.wow_realmlist.BackColor = System.Drawing.Color.Transparent
        Me.wow_realmlist.BackgroundImage = My.Resources.Resources.wow_realmlist
        Me.wow_realmlist.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.wow_realmlist.Location = New System.Drawing.Point(961, 362)
        Me.wow_realmlist.Name = "wow_realmlist"
        Me.wow_realmlist.Size = New System.Drawing.Size(125, 50)
        Me.wow_realmlist.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wow_realmlist.TabIndex = 4
        Me.wow_realmlist.TabStop = False
        '
        'wow_site
        '
        Me.wow_site.BackColor = System.Drawing.Color.Transparent
        Me.wow_site.BackgroundImage = My.Resources.Resources.wow_site
        Me.wow_site.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.wow_site.Location = New System.Drawing.Point(961, 418)
        Me.wow_site.Name = "wow_site"
        Me.wow_site.Size = New System.Drawing.Size(125, 50)
        Me.wow_site.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wow_site.TabIndex = 5
        Me.wow_site.TabStop = False
        '
        'wow_video
        '
        Me.wow_video.BackColor = System.Drawing.Color.Transparent
        Me.wow_video.BackgroundImage = My.Resources.Resources.wow_video
        Me.wow_video.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.wow_video.Location = New System.Drawing.Point(961, 474)
        Me.wow_video.Name = "wow_video"
        Me.wow_video.Size = New System.Drawing.Size(125, 50)
        Me.wow_video.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wow_video.TabIndex = 6
        Me.wow_video.TabStop = False
        '
        'wow_dl
        '
        Me.wow_dl.BackColor = System.Drawing.Color.Transparent
        Me.wow_dl.BackgroundImage = My.Resources.Resources.wow_dl
        Me.wow_dl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.wow_dl.Location = New System.Drawing.Point(961, 530)
        Me.wow_dl.Name = "wow_dl"
        Me.wow_dl.Size = New System.Drawing.Size(125, 50)
        Me.wow_dl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wow_dl.TabIndex = 7
        Me.wow_dl.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(892, 721)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(206, 14)
        Me.ProgressBar1.TabIndex = 8
        Me.ProgressBar1.Visible = False
        '
        'wow_play
        '
        Me.wow_play.BackColor = System.Drawing.Color.Transparent
        Me.wow_play.BackgroundImage = My.Resources.Resources.wow_play
        Me.wow_play.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.wow_play.Location = New System.Drawing.Point(961, 609)
        Me.wow_play.Name = "wow_play"
        Me.wow_play.Size = New System.Drawing.Size(125, 50)
        Me.wow_play.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.wow_play.TabIndex = 9
        Me.wow_play.TabStop = False
        '
        'fermeture
        '
        Me.fermeture.BackColor = System.Drawing.Color.Transparent
        Me.fermeture.BackgroundImage = My.Resources.Resources.close
        Me.fermeture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.fermeture.Location = New System.Drawing.Point(1219, 217)
        Me.fermeture.Name = "fermeture"
        Me.fermeture.Size = New System.Drawing.Size(34, 71)
        Me.fermeture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.fermeture.TabIndex = 10
        Me.fermeture.TabStop = False
        '
        'aion_infos
        '
        Me.aion_infos.BackColor = System.Drawing.Color.Transparent
        Me.aion_infos.BackgroundImage = My.Resources.Resources.aion_infos
        Me.aion_infos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.aion_infos.Location = New System.Drawing.Point(276, 250)
        Me.aion_infos.Name = "aion_infos"
        Me.aion_infos.Size = New System.Drawing.Size(125, 50)
        Me.aion_infos.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.aion_infos.TabIndex = 11
        Me.aion_infos.TabStop = False
        '
        'aion_cache
        '
        Me.aion_cache.BackColor = System.Drawing.Color.Transparent
        Me.aion_cache.BackgroundImage = My.Resources.Resources.aion_cache
        Me.aion_cache.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.aion_cache.Location = New System.Drawing.Point(276, 306)
        Me.aion_cache.Name = "aion_cache"
        Me.aion_cache.Size = New System.Drawing.Size(125, 50)
        Me.aion_cache.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.aion_cache.TabIndex = 12
        Me.aion_cache.TabStop = False
        '
        'aion_config
        '
        Me.aion_config.BackColor = System.Drawing.Color.Transparent
        Me.aion_config.BackgroundImage = My.Resources.Resources.aion_config
        Me.aion_config.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.aion_config.Location = New System.Drawing.Point(276, 362)
        Me.aion_config.Name = "aion_config"
        Me.aion_config.Size = New System.Drawing.Size(125, 50)
        Me.aion_config.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.aion_config.TabIndex = 13
        Me.aion_config.TabStop = False
        '
        'aion_site
        '
        Me.aion_site.BackColor = System.Drawing.Color.Transparent
        Me.aion_site.BackgroundImage = My.Resources.Resources.aion_site
        Me.aion_site.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.aion_site.Location = New System.Drawing.Point(276, 418)
        Me.aion_site.Name = "aion_site"
        Me.aion_site.Size = New System.Drawing.Size(125, 50)
        Me.aion_site.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.aion_site.TabIndex = 14
        Me.aion_site.TabStop = False
        '
        'aion_video
        '
        Me.aion_video.BackColor = System.Drawing.Color.Transparent
        Me.aion_video.BackgroundImage = My.Resources.Resources.aion_video
        Me.aion_video.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.aion_video.Location = New System.Drawing.Point(276, 474)
        Me.aion_video.Name = "aion_video"
        Me.aion_video.Size = New System.Drawing.Size(125, 50)
        Me.aion_video.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.aion_video.TabIndex = 15
        Me.aion_video.TabStop = False
        '
        'aion_dl
        '
        Me.aion_dl.BackColor = System.Drawing.Color.Transparent
        Me.aion_dl.BackgroundImage = My.Resources.Resources.aion_dl
        Me.aion_dl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.aion_dl.Location = New System.Drawing.Point(276, 530)
        Me.aion_dl.Name = "aion_dl"
        Me.aion_dl.Size = New System.Drawing.Size(125, 50)
        Me.aion_dl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.aion_dl.TabIndex = 16
        Me.aion_dl.TabStop = False
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(274, 720)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(201, 14)
        Me.ProgressBar2.TabIndex = 17
        Me.ProgressBar2.Visible = False
        '
        'aion_play
        '
        Me.aion_play.BackColor = System.Drawing.Color.Transparent
        Me.aion_play.BackgroundImage = My.Resources.Resources.aion_play
        Me.aion_play.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.aion_play.Location = New System.Drawing.Point(276, 609)
        Me.aion_play.Name = "aion_play"
        Me.aion_play.Size = New System.Drawing.Size(125, 50)
        Me.aion_play.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.aion_play.TabIndex = 0
        Me.aion_play.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.fond
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1366, 903)
        Me.Controls.Add(Me.aion_play)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.aion_dl)
        Me.Controls.Add(Me.aion_video)
        Me.Controls.Add(Me.aion_site)
        Me.Controls.Add(Me.aion_config)
        Me.Controls.Add(Me.aion_cache)
        Me.Controls.Add(Me.aion_infos)
        Me.Controls.Add(Me.fermeture)
        Me.Controls.Add(Me.wow_play)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.wow_dl)
        Me.Controls.Add(Me.wow_video)
        Me.Controls.Add(Me.wow_site)
        Me.Controls.Add(Me.wow_realmlist)
        Me.Controls.Add(Me.wow_cache)
        Me.Controls.Add(Me.wow_infos)
        Me.Controls.Add(Me.WebView21)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.TransparencyKey = System.Drawing.Color.Black
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wow_infos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wow_cache, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wow_realmlist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wow_site, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wow_video, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wow_dl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wow_play, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fermeture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.aion_infos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.aion_cache, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.aion_config, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.aion_site, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.aion_video, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.aion_dl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.aion_play, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents WebView21 As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents wow_infos As PictureBox
    Friend WithEvents wow_cache As PictureBox
    Friend WithEvents wow_realmlist As PictureBox
    Friend WithEvents wow_site As PictureBox
    Friend WithEvents wow_video As PictureBox
    Friend WithEvents wow_dl As PictureBox
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents wow_play As PictureBox
    Friend WithEvents fermeture As PictureBox
    Friend WithEvents aion_infos As PictureBox
    Friend WithEvents aion_cache As PictureBox
    Friend WithEvents aion_config As PictureBox
    Friend WithEvents aion_site As PictureBox
    Friend WithEvents aion_video As PictureBox
    Friend WithEvents aion_dl As PictureBox
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents aion_play As PictureBox
End Class
