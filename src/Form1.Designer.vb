<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        PictureBox1 = New PictureBox()
        WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
        wow_infos = New PictureBox()
        wow_cache = New PictureBox()
        wow_realmlist = New PictureBox()
        wow_site = New PictureBox()
        wow_video = New PictureBox()
        wow_dl = New PictureBox()
        ProgressBar1 = New ProgressBar()
        wow_play = New PictureBox()
        fermeture = New PictureBox()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        CType(WebView21, ComponentModel.ISupportInitialize).BeginInit()
        CType(wow_infos, ComponentModel.ISupportInitialize).BeginInit()
        CType(wow_cache, ComponentModel.ISupportInitialize).BeginInit()
        CType(wow_realmlist, ComponentModel.ISupportInitialize).BeginInit()
        CType(wow_site, ComponentModel.ISupportInitialize).BeginInit()
        CType(wow_video, ComponentModel.ISupportInitialize).BeginInit()
        CType(wow_dl, ComponentModel.ISupportInitialize).BeginInit()
        CType(wow_play, ComponentModel.ISupportInitialize).BeginInit()
        CType(fermeture, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' PictureBox1
        ' 
        PictureBox1.BackColor = Color.Transparent
        PictureBox1.BackgroundImage = My.Resources.Resources.webviwer
        PictureBox1.BackgroundImageLayout = ImageLayout.Stretch
        PictureBox1.Location = New Point(405, 250)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(550, 447)
        PictureBox1.TabIndex = 0
        PictureBox1.TabStop = False
        ' 
        ' WebView21
        ' 
        WebView21.AllowExternalDrop = True
        WebView21.CreationProperties = Nothing
        WebView21.DefaultBackgroundColor = Color.White
        WebView21.Location = New Point(529, 403)
        WebView21.Name = "WebView21"
        WebView21.Size = New Size(318, 184)
        WebView21.TabIndex = 1
        WebView21.ZoomFactor = 1R
        ' 
        ' wow_infos
        ' 
        wow_infos.BackColor = Color.Transparent
        wow_infos.BackgroundImage = My.Resources.Resources.wow_infos
        wow_infos.BackgroundImageLayout = ImageLayout.Zoom
        wow_infos.Location = New Point(277, 250)
        wow_infos.Name = "wow_infos"
        wow_infos.Size = New Size(125, 50)
        wow_infos.SizeMode = PictureBoxSizeMode.Zoom
        wow_infos.TabIndex = 2
        wow_infos.TabStop = False
        ' 
        ' wow_cache
        ' 
        wow_cache.BackColor = Color.Transparent
        wow_cache.BackgroundImage = My.Resources.Resources.wow_cache
        wow_cache.BackgroundImageLayout = ImageLayout.Zoom
        wow_cache.Location = New Point(277, 362)
        wow_cache.Name = "wow_cache"
        wow_cache.Size = New Size(125, 50)
        wow_cache.SizeMode = PictureBoxSizeMode.Zoom
        wow_cache.TabIndex = 3
        wow_cache.TabStop = False
        ' 
        ' wow_realmlist
        ' 
        wow_realmlist.BackColor = Color.Transparent
        wow_realmlist.BackgroundImage = My.Resources.Resources.wow_realmlist
        wow_realmlist.BackgroundImageLayout = ImageLayout.Zoom
        wow_realmlist.Location = New Point(277, 474)
        wow_realmlist.Name = "wow_realmlist"
        wow_realmlist.Size = New Size(125, 50)
        wow_realmlist.SizeMode = PictureBoxSizeMode.Zoom
        wow_realmlist.TabIndex = 4
        wow_realmlist.TabStop = False
        ' 
        ' wow_site
        ' 
        wow_site.BackColor = Color.Transparent
        wow_site.BackgroundImage = My.Resources.Resources.wow_site
        wow_site.BackgroundImageLayout = ImageLayout.Zoom
        wow_site.Location = New Point(961, 250)
        wow_site.Name = "wow_site"
        wow_site.Size = New Size(125, 50)
        wow_site.SizeMode = PictureBoxSizeMode.Zoom
        wow_site.TabIndex = 5
        wow_site.TabStop = False
        ' 
        ' wow_video
        ' 
        wow_video.BackColor = Color.Transparent
        wow_video.BackgroundImage = My.Resources.Resources.wow_video
        wow_video.BackgroundImageLayout = ImageLayout.Zoom
        wow_video.Location = New Point(961, 362)
        wow_video.Name = "wow_video"
        wow_video.Size = New Size(125, 50)
        wow_video.SizeMode = PictureBoxSizeMode.Zoom
        wow_video.TabIndex = 6
        wow_video.TabStop = False
        ' 
        ' wow_dl
        ' 
        wow_dl.BackColor = Color.Transparent
        wow_dl.BackgroundImage = My.Resources.Resources.wow_dl
        wow_dl.BackgroundImageLayout = ImageLayout.Zoom
        wow_dl.Location = New Point(961, 474)
        wow_dl.Name = "wow_dl"
        wow_dl.Size = New Size(125, 50)
        wow_dl.SizeMode = PictureBoxSizeMode.Zoom
        wow_dl.TabIndex = 7
        wow_dl.TabStop = False
        ' 
        ' ProgressBar1
        ' 
        ProgressBar1.Location = New Point(892, 721)
        ProgressBar1.Name = "ProgressBar1"
        ProgressBar1.Size = New Size(206, 14)
        ProgressBar1.TabIndex = 8
        ProgressBar1.Visible = False
        ' 
        ' wow_play
        ' 
        wow_play.BackColor = Color.Transparent
        wow_play.BackgroundImage = My.Resources.Resources.wow_play
        wow_play.BackgroundImageLayout = ImageLayout.Zoom
        wow_play.Location = New Point(277, 586)
        wow_play.Name = "wow_play"
        wow_play.Size = New Size(125, 50)
        wow_play.SizeMode = PictureBoxSizeMode.Zoom
        wow_play.TabIndex = 9
        wow_play.TabStop = False
        ' 
        ' fermeture
        ' 
        fermeture.BackColor = Color.Transparent
        fermeture.BackgroundImage = My.Resources.Resources.close
        fermeture.BackgroundImageLayout = ImageLayout.Zoom
        fermeture.Location = New Point(1219, 217)
        fermeture.Name = "fermeture"
        fermeture.Size = New Size(34, 71)
        fermeture.SizeMode = PictureBoxSizeMode.Zoom
        fermeture.TabIndex = 10
        fermeture.TabStop = False
        ' 
        ' Form1
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.Black
        BackgroundImage = My.Resources.Resources.fond
        BackgroundImageLayout = ImageLayout.Stretch
        ClientSize = New Size(1366, 903)
        Controls.Add(fermeture)
        Controls.Add(wow_play)
        Controls.Add(ProgressBar1)
        Controls.Add(wow_dl)
        Controls.Add(wow_video)
        Controls.Add(wow_site)
        Controls.Add(wow_realmlist)
        Controls.Add(wow_cache)
        Controls.Add(wow_infos)
        Controls.Add(WebView21)
        Controls.Add(PictureBox1)
        DoubleBuffered = True
        ForeColor = Color.Black
        FormBorderStyle = FormBorderStyle.None
        Name = "Form1"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Form1"
        TransparencyKey = Color.Black
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        CType(WebView21, ComponentModel.ISupportInitialize).EndInit()
        CType(wow_infos, ComponentModel.ISupportInitialize).EndInit()
        CType(wow_cache, ComponentModel.ISupportInitialize).EndInit()
        CType(wow_realmlist, ComponentModel.ISupportInitialize).EndInit()
        CType(wow_site, ComponentModel.ISupportInitialize).EndInit()
        CType(wow_video, ComponentModel.ISupportInitialize).EndInit()
        CType(wow_dl, ComponentModel.ISupportInitialize).EndInit()
        CType(wow_play, ComponentModel.ISupportInitialize).EndInit()
        CType(fermeture, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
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
End Class
