' Runs a game launcher window. On load it forces modern TLS and compares a version string from the
' server with a built-in version. When the server's version is higher, it opens a download page
' and exits; otherwise it starts the embedded WebView2 browser. Each image button swaps between a
' normal and a hover resource image and runs one action: showing a page or video in WebView21,
' changing files under the wotlk folder beside the executable, opening the site, starting the game
' or downloading an archive. isDownloading is the only mutable state shared between handlers.
Imports Microsoft.Web.WebView2.Core
Imports System.Net
Imports System.Diagnostics
Imports System.Text.RegularExpressions

Public Class Form1

    ''' <summary>
    ''' Set when a download starts and cleared only by the completion handler in wow_dl_Click, so a
    ''' second click during a transfer is refused.
    ''' </summary>
    Dim isDownloading As Boolean = False
    ''' <summary>
    ''' The server version must be strictly greater than this to force an update; an equal version
    ''' lets the launcher continue.
    ''' </summary>
    Private ReadOnly VersionActuelleLauncher As New Version("2.0.0") 'version actuelle du launcher

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)

        ' Applies process-wide to WebClient requests, so it must run before
        ' VerifierMiseAJourSimple makes its HTTPS call.
        Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls13

        ' Runs synchronously before the browser starts, so a required update ends the process
        ' before the WebView2 page is loaded.
        VerifierMiseAJourSimple()

        Try
            ' InitialiserWebView2 is an Async Sub, so this call returns at its first Await and the
            ' rest of the setup finishes later on the UI thread.
            InitialiserWebView2()
        Catch ex As Exception
            MessageBox.Show("Erreur WebView2 : " & ex.Message)
        End Try
    End Sub

    Private Sub VerifierMiseAJourSimple()
        Try
            ' The tick count makes every request URL unique, so a cache between the launcher and
            ' the server cannot answer with an old version file.
            Dim urlVersion As String = "https://gameserver.example/launcher/version.txt?nocache=" & DateTime.Now.Ticks.ToString()

            Using client As New WebClient()
                ' The download blocks the UI thread until the server answers or the request fails;
                ' a failure falls to the Catch and the launcher keeps running.
                Dim versionServeur As String = client.DownloadString(urlVersion).Trim()

                'AVEC REGEX
                Dim match = Regex.Match(versionServeur, "\d+(\.\d+)+")

                ' The pattern needs at least one dot, so a bare "2" fails here, while "v2.1 beta"
                ' yields "2.1".
                If Not match.Success Then
                    MessageBox.Show("Format de version serveur invalide : [" & versionServeur & "]", "Erreur")
                    Return
                End If

                Dim versionString As String = match.Value


                'Correction auto si version à 2 chiffres
                If versionString.Split(".").Length = 2 Then
                    ' Version("2.0") has an undefined build of -1 and compares lower than 2.0.0,
                    ' so padding makes "2.0" equal to the current version rather than older; "2.1"
                    ' becomes 2.1.0.
                    versionString &= ".0"
                End If

                Dim versionDistante As New Version(versionString)

                ' Comparison goes component by component, so 2.10.0 is higher than 2.9.0.
                If versionDistante > VersionActuelleLauncher Then
                    ' Affiche un message
                    MessageBox.Show("Une mise à jour du launcher est requise (Version " & versionString & "). Tu vas être redirigé vers la page de téléchargement.", "Mise à jour obligatoire", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Ouvre le navigateur
                    Dim psi As New ProcessStartInfo("https://gameserver.example/launcher/download.html") With {.UseShellExecute = True}
                    ' UseShellExecute lets the URL open in the default browser instead of being
                    ' run as a program.
                    Process.Start(psi)

                    ' Ferme le launcher
                    Environment.Exit(0)
                Else
                    '   TA VERSION EST OK
                End If
            End Using
        Catch ex As Exception
            ' Network, parse or Version errors only show a message; the launcher then starts
            ' normally without the check.
            MessageBox.Show("ERREUR : " & ex.Message, "DEBUG ERREUR")
        End Try
    End Sub

#Region "Boutons avec survol et action"

    ''' <summary>
    ''' Each button has a MouseEnter/MouseLeave pair that swaps between the _hover resource and the
    ''' plain resource of the same name.
    ''' </summary>
    Private Sub wow_infos_MouseEnter(sender As Object, e As EventArgs) Handles wow_infos.MouseEnter
        wow_infos.Image = My.Resources.wow_infos_hover
    End Sub

    Private Sub wow_infos_MouseLeave(sender As Object, e As EventArgs) Handles wow_infos.MouseLeave
        wow_infos.Image = My.Resources.wow_infos
    End Sub

    ''' <summary>
    ''' Reuses the same WebView21 that shows the start page; setting Source replaces whatever page
    ''' or video it was showing.
    ''' </summary>
    Private Sub wow_infos_Click(sender As Object, e As EventArgs) Handles wow_infos.Click
        ' Vérifie que le contrôle WebView2 est bien initialisé
        If WebView21 IsNot Nothing Then
            ' Rend le navigateur visible
            WebView21.Visible = True

            ' Charge la page des infos
            WebView21.Source = New Uri("https://gameserver.example/infos/wow_infos.php")
        End If
    End Sub

    Private Sub wow_cache_MouseEnter(sender As Object, e As EventArgs) Handles wow_cache.MouseEnter
        wow_cache.Image = My.Resources.wow_cache_hover
    End Sub

    Private Sub wow_cache_MouseLeave(sender As Object, e As EventArgs) Handles wow_cache.MouseLeave
        wow_cache.Image = My.Resources.wow_cache
    End Sub

    Private Sub wow_cache_Click(sender As Object, e As EventArgs) Handles wow_cache.Click
        ' Chemin vers le dossier Cache
        Dim cachePath As String = System.IO.Path.Combine(Application.StartupPath, "wotlk/Cache")

        ' Vérifie si le dossier Cache existe
        If System.IO.Directory.Exists(cachePath) Then
            ' Directory.Delete with True removes the folder and everything under it, and fails as
            ' a whole if any file is locked.
            Try
                ' Supprime le dossier Cache et son contenu
                System.IO.Directory.Delete(cachePath, True)
                MessageBox.Show("Dossier Cache supprimé. Il ne contenait que du loot gris et des bugs inutiles. Place au clean !", "Purge du Sac à dos", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' The exception text is not shown; every failure, including access denial, gets
                ' the same message.
                MessageBox.Show("Wipe total ! Le dossier Cache est verrouillé par un boss de niveau trop élevé. Impossible de supprimer.", "Wipe du Raid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show("Le dossier Cache est introuvable. J'ai examiné toutes les lignes temporelles d'Azeroth, il n'est nulle part. Quelqu'un a encore joué avec le temps ?", "Erreur temporelle", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub wow_realmlist_MouseEnter(sender As Object, e As EventArgs) Handles wow_realmlist.MouseEnter
        wow_realmlist.Image = My.Resources.wow_realmlist_hover
    End Sub

    Private Sub wow_realmlist_MouseLeave(sender As Object, e As EventArgs) Handles wow_realmlist.MouseLeave
        wow_realmlist.Image = My.Resources.wow_realmlist
    End Sub

    Private Sub wow_realmlist_Click(sender As Object, e As EventArgs) Handles wow_realmlist.Click
        ' Chemin vers le dossier Data/frFR
        Dim dataFolderPath As String = System.IO.Path.Combine(Application.StartupPath, "wotlk", "Data", "frFR")

        ' Chemin vers le fichier realmlist.wtf
        Dim realmlistFilePath As String = System.IO.Path.Combine(dataFolderPath, "realmlist.wtf")

        ' Runs on every click, so any custom contents of realmlist.wtf are replaced with the two
        ' fixed lines.
        Try
            ' Vérifie si le dossier Data/frFR existe, sinon le crée
            If Not System.IO.Directory.Exists(dataFolderPath) Then
                ' CreateDirectory also creates any missing parent folders, such as wotlk and Data.
                System.IO.Directory.CreateDirectory(dataFolderPath)
            End If

            ' Crée ou modifie le fichier realmlist.wtf
            Dim realmlistContent As String = "set realmlist gameserver.example" & vbCrLf & "set serverAlert Northwind Realm"
            ' WriteAllText creates the file or overwrites it whole; the two lines are separated by
            ' CRLF.
            System.IO.File.WriteAllText(realmlistFilePath, realmlistContent)

            MessageBox.Show("Le realmlist a été mis à jour pour le serveur Northwind Realm !", "Succès", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Erreur lors de la modification du fichier : " & ex.Message, "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub wow_site_MouseEnter(sender As Object, e As EventArgs) Handles wow_site.MouseEnter
        wow_site.Image = My.Resources.wow_site_hover
    End Sub

    Private Sub wow_site_MouseLeave(sender As Object, e As EventArgs) Handles wow_site.MouseLeave
        wow_site.Image = My.Resources.wow_site
    End Sub

    Private Sub wow_site_Click(sender As Object, e As EventArgs) Handles wow_site.Click
        ' URL du site officiel
        Dim siteUrl As String = "https://gameserver.example"

        ' Opening the page in the external default browser needs UseShellExecute, because a URL is
        ' not an executable.
        Try
            ' Ouvre le navigateur par défaut avec l'URL du site
            Dim psi As New Diagnostics.ProcessStartInfo(siteUrl) With {.UseShellExecute = True}
            Process.Start(psi)
        Catch ex As Exception
            MessageBox.Show("Impossible d'ouvrir le navigateur : " & ex.Message, "Erreur de connexion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub wow_video_MouseEnter(sender As Object, e As EventArgs) Handles wow_video.MouseEnter
        wow_video.Image = My.Resources.wow_video_hover
    End Sub

    Private Sub wow_video_MouseLeave(sender As Object, e As EventArgs) Handles wow_video.MouseLeave
        wow_video.Image = My.Resources.wow_video
    End Sub

    Private Sub wow_video_Click(sender As Object, e As EventArgs) Handles wow_video.Click
        WebView21.Visible = True
        ' The tick count forces a fresh copy of the video on each click instead of a cached one.
        WebView21.Source = New Uri("https://gameserver.example/ico/wow_video.mp4?v=" & DateTime.Now.Ticks.ToString())
    End Sub

    Private Sub wow_play_MouseEnter(sender As Object, e As EventArgs) Handles wow_play.MouseEnter
        wow_play.Image = My.Resources.wow_play_hover
    End Sub

    Private Sub wow_play_MouseLeave(sender As Object, e As EventArgs) Handles wow_play.MouseLeave
        wow_play.Image = My.Resources.wow_play
    End Sub

    Private Sub wow_play_Click(sender As Object, e As EventArgs) Handles wow_play.Click
        ' Chemin vers Wow.exe
        Dim wowPath As String = System.IO.Path.Combine(Application.StartupPath, "wotlk/Wow.exe")

        ' Vérifie si le fichier Wow.exe existe
        If System.IO.File.Exists(wowPath) Then
            Try
                ' Lance Wow.exe et ferme le Launcher
                Dim gameProcess As New Process()
                gameProcess.StartInfo.FileName = wowPath
                ' Setting the working directory to the game folder lets the game find files given
                ' by relative paths no matter where the launcher was started from.
                gameProcess.StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(wowPath)
                ' The launcher closes only after Start succeeds; if Start throws, the Catch keeps
                ' the launcher open.
                gameProcess.Start()

                ' Ferme le Launcher
                Me.Close()
            Catch ex As Exception
                MessageBox.Show("Impossible de lancer le jeu : " & ex.Message)
            End Try
        Else
            MessageBox.Show("Par la barbe de Magni, le fichier wow.exe est introuvable !", "Erreur de recherche")
        End If
    End Sub

    Private Sub fermeture_Click(sender As Object, e As EventArgs) Handles fermeture.Click
        ' Ferme le Launcher
        Me.Close()
    End Sub

#End Region

#Region "Fonctions périphériques"
    ' Fonction pour initialiser WebView2 et vider les caches
    Private Async Sub InitialiserWebView2()
        ' Any failure here is caught without a message, leaving WebView21 in whatever state it
        ' reached.
        Try
            ' Initialisation de WebView2
            Await WebView21.EnsureCoreWebView2Async(Nothing)

            ' Vide le cache au démarrage
            If WebView21.CoreWebView2 IsNot Nothing Then
                ' Clears the default profile's browsing data on every start, so pages and the
                ' video are fetched again rather than served from the browser's cache.
                Await WebView21.CoreWebView2.Profile.ClearBrowsingDataAsync()

                ' Ajoute un paramètre anti-cache
                Dim cacheBuster As String = "?v=" & DateTime.Now.Ticks.ToString()
                ' The cache-busting query gives the start page a new URL on each launch.
                WebView21.Source = New Uri("https://gameserver.example/ico/video.html" & cacheBuster)

                ' Affiche WebView2
                WebView21.Visible = True
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

    Private Async Sub wow_dl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles wow_dl.Click
        ' The check and the set below both run on the UI thread before the first Await, so a
        ' second click cannot pass the check before the flag is set.
        If isDownloading Then
            MessageBox.Show("Un téléchargement est déjà en cours !")
            Return
        End If

        isDownloading = True

        Dim dlLinkPath As String = "https://gameserver.example/dl/game/wotlk.zip"
        ' The file goes to the Downloads folder under the user profile; a file already there with
        ' this name is overwritten.
        Dim dlFilePath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads", "wotlk.zip")

        ProgressBar1.Visible = True
        ' ProgressPercentage runs from 0 to 100, which matches the ProgressBar's default range.
        ProgressBar1.Value = 0

        Using webclientInstance As New Net.WebClient
            ' Started from the UI thread, WebClient raises its events back on that thread, so the
            ' handlers can change controls directly.
            AddHandler webclientInstance.DownloadProgressChanged, Sub(s, args) ProgressBar1.Value = args.ProgressPercentage
            AddHandler webclientInstance.DownloadFileCompleted, Sub(s, args)
                                                                    ' This is the only place the flag is cleared.
                                                                    ' Completed fires on success, error or cancel, but it
                                                                    ' shows its message only on success; errors reach the
                                                                    ' Catch below.
                                                                    isDownloading = False
                                                                    ProgressBar1.Visible = False
                                                                    If args.Error Is Nothing Then
                                                                        MessageBox.Show("WoW téléchargé !")
                                                                    End If
                                                                End Sub
            Try
                ' The Using block disposes the client only after this Await finishes, which keeps
                ' it alive for the whole transfer.
                Await webclientInstance.DownloadFileTaskAsync(New Uri(dlLinkPath), dlFilePath)
            Catch ex As Exception
                MessageBox.Show("Impossible de télécharger le jeu : " & ex.Message)
            End Try
        End Using
    End Sub
End Class
