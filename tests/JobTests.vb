Imports System.IO

' One test a job, through Form1 as the program joins it; the server stand-in must be running and
' stubs/bin first on PATH (README's test command).
Public Class JobTests
    ''' <summary>
    ''' The tests change the server's answers by editing files under this folder. Paths are built by
    ''' plain concatenation, so the folder must keep its trailing slash.
    ''' </summary>
    Const Served = "/tmp/gameserver/www/"

    ''' <summary>
    ''' Subclassing the application class reaches its protected OnCreateMainForm and MainForm, so
    ''' the test gets the same form that startup would build.
    ''' </summary>
    Private Class Start
        Inherits Global.Launcher.My.MyApplication

        Public Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    ''' <summary>
    ''' Images are compared by their top-left pixel only, because two Image objects are never equal
    ''' by value. A missing resource gives Nothing here, and GetPixel then throws.
    ''' </summary>
    Private Shared Function Pixel(image As Image) As Color
        Return CType(image, Bitmap).GetPixel(0, 0)
    End Function

    <Fact>
    Sub StartGivesForm1WithItsImagesAndTheVideoPage()
        ' Startup must raise no message box at all, so Captions stays empty.
        Using l As New Launched(CType(New Start().CreateMainForm(), Form1))
            Dim w = l.Window
            Assert.Empty(l.Captions)
            Assert.NotNull(w.BackgroundImage)
            Assert.All({w.PictureBox1, w.wow_infos, w.wow_cache, w.wow_realmlist, w.wow_site, w.wow_video, w.wow_dl, w.wow_play, w.fermeture},
                       Sub(p) Assert.NotNull(p.BackgroundImage))
            Assert.True(w.WebView21.Visible)
            ' Only the prefix is checked, since the test does not fix the value after v=.
            Assert.StartsWith("https://gameserver.example/ico/video.html?v=", w.WebView21.Source.ToString())
        End Using
    End Sub

    <Fact>
    Sub HoverSwapsEachButtonToItsHoverImageAndBack()
        ' Each button's Name must match a resource name, with "_hover" appended for the hover
        ' image.
        Dim images = Global.Launcher.My.Resources.ResourceManager
        Using l As New Launched()
            For Each button In {l.Window.wow_infos, l.Window.wow_cache, l.Window.wow_realmlist, l.Window.wow_site, l.Window.wow_video, l.Window.wow_play}
                l.Raise(button, "MouseEnter")
                Assert.Equal(Pixel(images.GetObject(button.Name & "_hover")), Pixel(button.Image))
                l.Raise(button, "MouseLeave")
                Assert.Equal(Pixel(images.GetObject(button.Name)), Pixel(button.Image))
            Next
        End Using
    End Sub

    <Fact>
    Sub InfosAndVideoSendTheBrowserToTheirPages()
        Using l As New Launched()
            Dim browser = l.Window.WebView21
            ' The browser is hidden before each click, so Visible turning True shows that the
            ' click itself revealed it.
            browser.Visible = False
            l.Click(l.Window.wow_infos)
            Assert.True(browser.Visible)
            Assert.Equal("https://gameserver.example/infos/wow_infos.php", browser.Source.ToString())
            browser.Visible = False
            l.Click(l.Window.wow_video)
            Assert.True(browser.Visible)
            Assert.StartsWith("https://gameserver.example/ico/wow_video.mp4?v=", browser.Source.ToString())
        End Using
    End Sub

    <Fact>
    Sub RealmlistWritesItsTwoLinesCreatingTheFoldersOrSaysWhyNot()
        Dim wotlk = Path.Combine(Application.StartupPath, "wotlk")
        ' The folder is removed first, so the click has to create wotlk, Data and frFR itself.
        If Directory.Exists(wotlk) Then Directory.Delete(wotlk, True)
        Try
            Using l As New Launched()
                l.Click(l.Window.wow_realmlist)
                Assert.Equal({"set realmlist gameserver.example", "set serverAlert Northwind Realm"},
                             File.ReadAllLines(Path.Combine(wotlk, "Data", "frFR", "realmlist.wtf")))
                ' A plain file named Data now blocks the folder path. The second click fails, so
                ' Captions holds "Succès" from the first click, then "Erreur".
                Directory.Delete(Path.Combine(wotlk, "Data"), True)
                File.WriteAllText(Path.Combine(wotlk, "Data"), "")
                l.Click(l.Window.wow_realmlist)
                Assert.Equal({"Succès", "Erreur"}, l.Captions)
            End Using
        Finally
            ' Runs even after a failed assertion, so later tests that look for wotlk start clean.
            Directory.Delete(wotlk, True)
        End Try
    End Sub

    <Fact>
    Sub CacheDeletesWotlkCacheAndSaysWhenItIsMissing()
        Dim cache = Path.Combine(Application.StartupPath, "wotlk", "Cache")
        Directory.CreateDirectory(cache)
        ' The cache is left non-empty, so the click must remove a folder that still has contents.
        File.WriteAllText(Path.Combine(cache, "creaturecache.wdb"), "")
        Using l As New Launched()
            l.Click(l.Window.wow_cache)
            Assert.False(Directory.Exists(cache))
            l.Click(l.Window.wow_cache)
            ' The first caption comes from the successful purge. The second comes from clicking
            ' again once Cache is gone.
            Assert.Equal({"Purge du Sac à dos", "Erreur temporelle"}, l.Captions)
        End Using
        ' This delete is not recursive, so it throws if wotlk holds anything besides the removed
        ' Cache.
        Directory.Delete(Path.GetDirectoryName(cache))
    End Sub

    <Fact>
    Sub CloseButtonClosesTheLauncher()
        Using l As New Launched()
            l.Click(l.Window.fermeture)
            Assert.True(l.Window.IsDisposed)
        End Using
    End Sub

    <Fact>
    Sub UpdateCheckRunsOnUnlessTheServerSaysNoVersion()
        Dim version = Served & "launcher/version.txt"
        Try
            ' "2.0" is accepted silently. "maintenance" raises exactly one box, since Single
            ' throws on more or fewer. Nothing deletes the file, so the request fails with "DEBUG
            ' ERREUR". In all three cases the form stays visible.
            For Each answer In {"2.0", "maintenance", Nothing}
                If answer Is Nothing Then File.Delete(version) Else File.WriteAllText(version, answer)
                Using l As New Launched()
                    Assert.True(l.Window.Visible)
                    Select Case answer
                        Case "2.0" : Assert.Empty(l.Captions)
                        Case "maintenance" : Assert.StartsWith("Format de version serveur invalide : [maintenance]", l.Texts.Single())
                        Case Else : Assert.Equal({"DEBUG ERREUR"}, l.Captions)
                    End Select
                End Using
            Next
        Finally
            ' The file is rewritten even on failure, because a missing version file would make
            ' every later launch show "DEBUG ERREUR".
            File.WriteAllText(version, "2.0.0")
        End Try
    End Sub

    <Fact>
    Sub SiteHandsTheAddressToTheBrowser()
        ' Deleting the log first means one left by an earlier run cannot satisfy the wait. The
        ' expected log is the address followed by a single line feed.
        File.Delete("/tmp/browser.log")
        Using l As New Launched()
            l.Click(l.Window.wow_site)
            ' The browser runs as a separate process, so its log appears some time after the
            ' click.
            Assert.True(Launched.WaitFor(Function() File.Exists("/tmp/browser.log") AndAlso File.ReadAllText("/tmp/browser.log") = "https://gameserver.example" & vbLf))
            Assert.Empty(l.Captions)
        End Using
    End Sub

    <Fact>
    Sub PlayStartsTheGameInsideWotlkAndClosesOrSaysItIsMissing()
        Dim here = Environment.CurrentDirectory
        Dim wotlk = Path.Combine(Application.StartupPath, "wotlk")
        File.Delete("/tmp/wow.log")
        Try
            ' Started from elsewhere, as from a shortcut: the game beside the launcher is still found.
            Environment.CurrentDirectory = Served
            Directory.CreateDirectory(wotlk)
            ' The game is copied from the test's base directory into the wotlk folder beside
            ' StartupPath. The log then records the working directory the game was started in.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "wotlk", "Wow.exe"), Path.Combine(wotlk, "Wow.exe"), True)
            Using l As New Launched()
                l.Click(l.Window.wow_play)
                ' A successful start closes the launcher, which disposes the shown form.
                Assert.True(l.Window.IsDisposed)
                Assert.True(Launched.WaitFor(Function() File.Exists("/tmp/wow.log") AndAlso File.ReadAllText("/tmp/wow.log") = "started in " & wotlk & vbLf))
            End Using
            Directory.Delete(wotlk, True)
            ' With wotlk deleted, the second launch must report "Erreur de recherche" and leave
            ' the form open.
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            Using l As New Launched()
                l.Click(l.Window.wow_play)
                Assert.Equal({"Erreur de recherche"}, l.Captions)
                Assert.False(l.Window.IsDisposed)
            End Using
        Finally
            Environment.CurrentDirectory = here
            If Directory.Exists(wotlk) Then Directory.Delete(wotlk, True)
        End Try
    End Sub

    <Fact>
    Sub DownloadWritesTheZipToDownloadsAndRefusesASecondClick()
        Dim zip = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads", "wotlk.zip")
        Directory.CreateDirectory(Path.GetDirectoryName(zip))
        ' An old zip is deleted so the byte comparison below proves a fresh download.
        File.Delete(zip)
        Dim archive = Served & "dl/game/wotlk.zip"
        Using l As New Launched()
            l.Click(l.Window.wow_dl)
            ' The second click arrives while the first download is still running. Its refusal is
            ' therefore the first text, and "WoW téléchargé !" comes second.
            l.Click(l.Window.wow_dl)
            Assert.True(Launched.WaitFor(Function() l.Texts.Count = 2))
            Assert.Equal({"Un téléchargement est déjà en cours !", "WoW téléchargé !"}, l.Texts)
            Assert.False(l.Window.ProgressBar1.Visible)
            Assert.Equal(File.ReadAllBytes(archive), File.ReadAllBytes(zip))
            ' A failed download says so.
            File.Move(archive, archive & ".gone")
            Try
                l.Click(l.Window.wow_dl)
                Assert.True(Launched.WaitFor(Function() l.Texts.Count = 3))
                ' The third box belongs to the failed download; the progress bar must be hidden
                ' again afterwards too.
                Assert.StartsWith("Impossible de télécharger le jeu : ", l.Texts(2))
                Assert.False(l.Window.ProgressBar1.Visible)
            Finally
                File.Move(archive & ".gone", archive)
            End Try
        End Using
    End Sub
End Class
