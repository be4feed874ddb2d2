' Runs a launcher window for two games installed in the wotlk and aion subfolders next to the
' executable. On load it compares a version string fetched over HTTP with the built-in version,
' then starts the embedded WebView2 control on a start page. Picture buttons, most of which swap
' to a hover image under the mouse, do several jobs: write client configuration files, delete
' cache folders, open web pages in the default browser or in the embedded view, start a game and
' close the launcher, or download a game archive into the user's Downloads folder. The two
' download handlers share one flag, so only one archive downloads at a time.
Imports System.Diagnostics
Imports System.Net
Public Class Form1
    ''' <summary>
    ''' Shared by both download handlers. It is set to True before a download starts and set back to
    ''' False only in the completion callback, so while either archive downloads, both buttons
    ''' refuse to start another.
    ''' </summary>
    Private isDownloading As Boolean = False
    ''' <summary>
    ''' The version built into this launcher, which the update check compares with the remote text.
    ''' For example, a remote "1.1" is greater than 1.0 and triggers the prompt, while "1.0" or
    ''' "0.9" do not.
    ''' </summary>
    Private ReadOnly VersionActuelleLauncher As New Version("1.0")

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the icon associated with the running executable, so the window shows the same icon
        ' as the file.
        Me.Icon = System.Drawing.Icon.ExtractAssociatedIcon(System.Windows.Forms.Application.ExecutablePath)

        ' Check for updates
        VerifierMiseAJourSimple()

        ' The update check runs first and blocks on its HTTP request, so loading finishes only
        ' after the server answers or the request fails. The embedded view is set up afterwards.
        Try
            Call InitialiserWebView2()
        Catch ex As Exception
            MessageBox.Show("Erreur WebView2 : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches a version string, parses it and, if it is newer than the built-in version, asks
    ''' whether to open the download page. On any exception the empty Catch leaves the launcher
    ''' running with no message, and a string that Version.TryParse rejects, such as an HTML error
    ''' page, is simply ignored.
    ''' </summary>
    Private Sub VerifierMiseAJourSimple()
        ' Check for updates
        Try
            Const URL_VERSION As String = "http://realm-host.example/launcher/version.txt"
            Const URL_DOWNLOAD As String = "http://realm-host.example/launcher/download.html"

            Using client As New WebClient()
                Dim versionDistanteStr As String = client.DownloadString(URL_VERSION).Trim()
                Dim versionDistante As Version

                If Version.TryParse(versionDistanteStr, versionDistante) Then
                    ' Versions compare component by component. A remote "1.2" beats 1.0 on the
                    ' minor number, and "1.0.1" also counts as newer because 1.0 has no build
                    ' number.
                    If versionDistante > VersionActuelleLauncher Then
                        Dim reponse As DialogResult = MessageBox.Show("Une nouvelle version du launcher est disponible ! Veux-tu ouvrir la page de téléchargement ?", "Mise à jour disponible", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                        If reponse = DialogResult.Yes Then
                            ' UseShellExecute hands the URL to the operating system, which opens
                            ' it in the default browser instead of trying to run it as an
                            ' executable.
                            Dim psi As New ProcessStartInfo(URL_DOWNLOAD) With {
                                .UseShellExecute = True
                            }
                            Process.Start(psi)
                            ' Closing after opening the page ends the launcher so the user can
                            ' install the new version; answering No keeps it open.
                            Me.Close()
                        End If
                    End If
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each picture button swaps between a normal and a _hover resource on mouse enter and leave.
    ''' The same pair of handlers repeats for every button below.
    ''' </summary>
    Private Sub wow_infos_MouseEnter(sender As Object, e As EventArgs) Handles wow_infos.MouseEnter
        wow_infos.Image = My.Resources.wow_infos_hover
    End Sub

    Private Sub wow_infos_MouseLeave(sender As Object, e As EventArgs) Handles wow_infos.MouseLeave
        wow_infos.Image = My.Resources.wow_infos
    End Sub

    ''' <summary>
    ''' Shows the embedded view and navigates it to the info page. The Nothing check skips both
    ''' steps if the control has not been created.
    ''' </summary>
    Private Sub wow_infos_Click(sender As Object, e As EventArgs) Handles wow_infos.Click
        If WebView21 IsNot Nothing Then
            WebView21.Visible = True
            WebView21.Source = New Uri("http://realm-host.example/infos/wow_infos.php")
        End If
    End Sub

    Private Sub wow_cache_MouseEnter(sender As Object, e As EventArgs) Handles wow_cache.MouseEnter
        wow_cache.Image = My.Resources.wow_cache_hover
    End Sub

    Private Sub wow_cache_MouseLeave(sender As Object, e As EventArgs) Handles wow_cache.MouseLeave
        wow_cache.Image = My.Resources.wow_cache
    End Sub

    ''' <summary>
    ''' Deletes the client's Cache folder under the wotlk subfolder together with everything inside
    ''' it. Directory.Delete with True is recursive; if a file is locked it throws and the catch
    ''' shows the error box, but files removed before the failure stay removed.
    ''' </summary>
    Private Sub wow_cache_Click(sender As Object, e As EventArgs) Handles wow_cache.Click
        ' Chemin vers le dossier à supprimer
        Dim cacheFolder As String = System.IO.Path.Combine(Application.StartupPath, "wotlk/Cache")

        ' Vérifier si le dossier existe
        If System.IO.Directory.Exists(cacheFolder) Then
            Try
                ' Supprimer tout le dossier et son contenu
                System.IO.Directory.Delete(cacheFolder, True)

                MessageBox.Show("Dossier Cache supprimé. Il ne contenait que du loot gris et des bugs inutiles. Place au clean !",
                            "Purge du Sac à dos", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Message si le dossier est verrouillé ou si erreur de suppression
                MessageBox.Show("Wipe total ! Le dossier Cache est verrouillé par un boss de niveau trop élevé. Impossible de supprimer.",
                            "Wipe du Raid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            ' Message si le dossier n'existe pas
            MessageBox.Show("Le dossier Cache est introuvable. J'ai examiné toutes les lignes temporelles d'Azeroth, il n'est nulle part. Quelqu'un a encore joué avec le temps ?",
                        "Erreur temporelle", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub wow_realmlist_MouseEnter(sender As Object, e As EventArgs) Handles wow_realmlist.MouseEnter
        wow_realmlist.Image = My.Resources.wow_realmlist_hover
    End Sub

    Private Sub wow_realmlist_MouseLeave(sender As Object, e As EventArgs) Handles wow_realmlist.MouseLeave
        wow_realmlist.Image = My.Resources.wow_realmlist
    End Sub

    ''' <summary>
    ''' Creates the folder chain wotlk\Data\frFR if needed, then writes realmlist.wtf with two fixed
    ''' "set" lines joined by CRLF. WriteAllText replaces any existing content, so repeated clicks
    ''' leave the same file.
    ''' </summary>
    Private Sub wow_realmlist_Click(sender As Object, e As EventArgs) Handles wow_realmlist.Click
        ' Chemin vers le dossier et le fichier
        Dim realmlistFolder As String = System.IO.Path.Combine(Application.StartupPath, "wotlk", "Data", "frFR")
        Dim realmlistFile As String = System.IO.Path.Combine(realmlistFolder, "realmlist.wtf")

        Try
            ' Vérifier si le dossier existe
            If Not System.IO.Directory.Exists(realmlistFolder) Then
                ' Si le dossier n'existe pas, le créer
                System.IO.Directory.CreateDirectory(realmlistFolder)
            End If

            ' Contenu du fichier realmlist.wtf
            Dim contenu As String = "set realmlist realm-host.example" & vbCrLf &
                                "set serverAlert Bastion Nordique"

            ' Écrire le contenu dans le fichier
            System.IO.File.WriteAllText(realmlistFile, contenu)
            MessageBox.Show("Le realmlist a été mis à jour pour le serveur Bastion Nordique !",
                        "Succès", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Gestion des erreurs
            MessageBox.Show("Erreur lors de la modification du fichier : " & ex.Message,
                        "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub wow_site_MouseEnter(sender As Object, e As EventArgs) Handles wow_site.MouseEnter
        wow_site.Image = My.Resources.wow_site_hover
    End Sub

    Private Sub wow_site_MouseLeave(sender As Object, e As EventArgs) Handles wow_site.MouseLeave
        wow_site.Image = My.Resources.wow_site
    End Sub

    Private Sub wow_site_Click(sender As Object, e As EventArgs) Handles wow_site.Click
        ' URL du site web
        Dim siteUrl As String = "http://realm-host.example"

        ' Opening through the shell lets the default browser handle the URL. Any failure, such as
        ' no registered handler for the address, is reported with the exception text.
        Try
            ' Ouvrir le navigateur avec l'URL spécifiée
            Dim startInfo As New ProcessStartInfo(siteUrl) With {
                .UseShellExecute = True
            }
            Process.Start(startInfo)
        Catch ex As Exception
            ' Gestion des erreurs
            MessageBox.Show("Impossible d'ouvrir le navigateur : " & ex.Message,
                        "Erreur de connexion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub wow_video_MouseEnter(sender As Object, e As EventArgs) Handles wow_video.MouseEnter
        wow_video.Image = My.Resources.wow_video_hover
    End Sub

    Private Sub wow_video_MouseLeave(sender As Object, e As EventArgs) Handles wow_video.MouseLeave
        wow_video.Image = My.Resources.wow_video
    End Sub

    ''' <summary>
    ''' The ticks value changes every 100 nanoseconds, so each click requests a different URL and
    ''' the embedded view does not reuse a cached copy of the video.
    ''' </summary>
    Private Sub wow_video_Click(sender As Object, e As EventArgs) Handles wow_video.Click
        WebView21.Visible = True
        WebView21.Source = New Uri("http://realm-host.example/ico/wow_video.mp4?v=" & DateTime.Now.Ticks.ToString())
    End Sub

    Private Sub wow_play_MouseEnter(sender As Object, e As EventArgs) Handles wow_play.MouseEnter
        wow_play.Image = My.Resources.wow_play_hover
    End Sub

    Private Sub wow_play_MouseLeave(sender As Object, e As EventArgs) Handles wow_play.MouseLeave
        wow_play.Image = My.Resources.wow_play
    End Sub

    ''' <summary>
    ''' Starts the client executable only if the file exists, then closes the launcher. If Start
    ''' throws, the form stays open and shows the exception message instead.
    ''' </summary>
    Private Sub wow_play_Click(sender As Object, e As EventArgs) Handles wow_play.Click
        Dim gamePath As String = System.IO.Path.Combine(Application.StartupPath, "wotlk/Wow.exe")

        If IO.File.Exists(gamePath) Then
            Try
                Dim gameProcess As New Process()
                gameProcess.StartInfo.FileName = gamePath
                ' GetDirectoryName gives the wotlk folder, so the game starts in its own folder and
                ' finds its data files there.
                gameProcess.StartInfo.WorkingDirectory = IO.Path.GetDirectoryName(gamePath)
                gameProcess.Start()

                ' Start returns once the process is created, so the launcher closes while the game
                ' keeps running on its own.
                Me.Close()
            Catch ex As Exception
                MessageBox.Show("Impossible de lancer le jeu : " & ex.Message)
            End Try
        Else
            MessageBox.Show("Par la barbe de Magni, le fichier wow.exe est introuvable !",
                        "Erreur de recherche")
        End If
    End Sub

    Private Sub aion_infos_MouseEnter(sender As Object, e As EventArgs) Handles aion_infos.MouseEnter
        aion_infos.Image = My.Resources.aion_infos_hover
    End Sub

    Private Sub aion_infos_MouseLeave(sender As Object, e As EventArgs) Handles aion_infos.MouseLeave
        aion_infos.Image = My.Resources.aion_infos
    End Sub

    Private Sub aion_infos_Click(sender As Object, e As EventArgs) Handles aion_infos.Click
        If WebView21 IsNot Nothing Then
            WebView21.Visible = True
            WebView21.Source = New Uri("http://realm-host.example/infos/aion_infos.php")
        End If
    End Sub

    Private Sub aion_cache_MouseEnter(sender As Object, e As EventArgs) Handles aion_cache.MouseEnter
        aion_cache.Image = My.Resources.aion_cache_hover
    End Sub

    Private Sub aion_cache_MouseLeave(sender As Object, e As EventArgs) Handles aion_cache.MouseLeave
        aion_cache.Image = My.Resources.aion_cache
    End Sub

    ''' <summary>
    ''' Same delete logic as the other cache button, but for the shaders Cache folder under the aion
    ''' subfolder. A locked file shows the generic error, and the folder may be left partly emptied.
    ''' </summary>
    Private Sub aion_cache_Click(sender As Object, e As EventArgs) Handles aion_cache.Click
        Dim shaderFolder As String = System.IO.Path.Combine(Application.StartupPath, "aion/shaders/Cache")

        If System.IO.Directory.Exists(shaderFolder) Then
            Try
                System.IO.Directory.Delete(shaderFolder, True)
                MessageBox.Show("Le cache a été volatilisé !",
                            "Purge", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Impossible de supprimer ce cache.",
                            "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show("Pas de dossier Cache ici.",
                        "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub aion_config_MouseEnter(sender As Object, e As EventArgs) Handles aion_config.MouseEnter
        aion_config.Image = My.Resources.aion_config_hover
    End Sub

    Private Sub aion_config_MouseLeave(sender As Object, e As EventArgs) Handles aion_config.MouseLeave
        aion_config.Image = My.Resources.aion_config
    End Sub

    ''' <summary>
    ''' Writes launcher.config in the aion subfolder with one fixed line of options, creating the
    ''' folder first if it is missing. The file is overwritten each time, so any edits made to it by
    ''' hand are lost.
    ''' </summary>
    Private Sub aion_config_Click(sender As Object, e As EventArgs) Handles aion_config.Click
        ' Chemin vers le fichier de configuration
        Dim configPath As String = System.IO.Path.Combine(Application.StartupPath, "aion")
        Dim configFile As String = System.IO.Path.Combine(configPath, "launcher.config")

        Try
            ' Créer le dossier si nécessaire
            If Not System.IO.Directory.Exists(configPath) Then
                System.IO.Directory.CreateDirectory(configPath)
            End If

            ' Écriture du fichier de configuration
            Dim contenu As String = "-ip:203.0.113.7 -port:2106 -cc:2 -lang:fr -noweb -noauthgg -nowebshop"
            System.IO.File.WriteAllText(configFile, contenu)

            MessageBox.Show("La configuration a été mise à jour !",
                        "Succès", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Erreur : " & ex.Message,
                        "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub aion_site_MouseEnter(sender As Object, e As EventArgs) Handles aion_site.MouseEnter
        aion_site.Image = My.Resources.aion_site_hover
    End Sub

    Private Sub aion_site_MouseLeave(sender As Object, e As EventArgs) Handles aion_site.MouseLeave
        aion_site.Image = My.Resources.aion_site
    End Sub

    Private Sub aion_site_Click(sender As Object, e As EventArgs) Handles aion_site.Click
        ' URL du site
        Dim siteUrl As String = "http://realm-host.example/aion"

        ' Same shell launch as the other site button, so the page opens in the default browser;
        ' errors show only the exception text.
        Try
            ' Ouvrir dans le navigateur par défaut
            Dim startInfo As New ProcessStartInfo(siteUrl) With {
                .UseShellExecute = True
            }
            Process.Start(startInfo)
        Catch ex As Exception
            MessageBox.Show("Erreur : " & ex.Message)
        End Try
    End Sub

    Private Sub aion_video_MouseEnter(sender As Object, e As EventArgs) Handles aion_video.MouseEnter
        aion_video.Image = My.Resources.aion_video_hover
    End Sub

    Private Sub aion_video_MouseLeave(sender As Object, e As EventArgs) Handles aion_video.MouseLeave
        aion_video.Image = My.Resources.aion_video
    End Sub

    Private Sub aion_video_Click(sender As Object, e As EventArgs) Handles aion_video.Click
        WebView21.Visible = True
        ' The ticks query makes each request unique here too, so the view fetches the video again
        ' instead of showing a cached copy.
        WebView21.Source = New Uri("http://realm-host.example/ico/aion_video.mp4?v=" & DateTime.Now.Ticks.ToString())
    End Sub

    Private Sub aion_play_MouseEnter(sender As Object, e As EventArgs) Handles aion_play.MouseEnter
        aion_play.Image = My.Resources.aion_play_hover
    End Sub

    Private Sub aion_play_MouseLeave(sender As Object, e As EventArgs) Handles aion_play.MouseLeave
        aion_play.Image = My.Resources.aion_play
    End Sub

    ''' <summary>
    ''' Same launch flow as the other play button. Path.Combine keeps the forward slash, which
    ''' Windows accepts, and GetDirectoryName still returns the aion folder from it.
    ''' </summary>
    Private Sub aion_play_Click(sender As Object, e As EventArgs) Handles aion_play.Click
        Dim gamePath As String = System.IO.Path.Combine(Application.StartupPath, "aion/aion.exe")

        If IO.File.Exists(gamePath) Then
            Try
                Dim gameProcess As New Process()
                gameProcess.StartInfo.FileName = gamePath
                ' GetDirectoryName gives the aion folder, the one the game starts in.
                gameProcess.StartInfo.WorkingDirectory = IO.Path.GetDirectoryName(gamePath)
                gameProcess.Start()

                Me.Close()
            Catch ex As Exception
                MessageBox.Show("Impossible de lancer le jeu : " & ex.Message)
            End Try
        Else
            MessageBox.Show("Le fichier aion.exe est introuvable !")
        End If
    End Sub

    Private Sub fermeture_MouseEnter(sender As Object, e As EventArgs) Handles fermeture.MouseEnter
        fermeture.Image = My.Resources.close_hover
    End Sub

    Private Sub fermeture_MouseLeave(sender As Object, e As EventArgs) Handles fermeture.MouseLeave
        fermeture.Image = My.Resources.close
    End Sub

    ''' <summary>
    ''' Closes this form, which is also what both play buttons and the update prompt do after
    ''' starting something else.
    ''' </summary>
    Private Sub fermeture_Click(sender As Object, e As EventArgs) Handles fermeture.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Downloads the archive and shows progress in ProgressBar1. Await keeps the window responsive,
    ''' and WebClient raises its progress and completion events through the UI synchronization
    ''' context captured at the start, so the lambdas can set the progress bar directly.
    ''' </summary>
    Private Async Sub wow_dl_Click(sender As Object, e As EventArgs) Handles wow_dl.Click
        If isDownloading Then
            MessageBox.Show("Un téléchargement est déjà en cours !")
            Return
        End If

        ' Set before the first Await, so a second click that arrives during the download sees True
        ' and returns at the check above.
        isDownloading = True
        Dim fileUrl As String = "http://realm-host.example/dl/game/wotlk.zip"
        ' Builds a path such as <profile>\Downloads\wotlk.zip; a file already at that path is
        ' overwritten by the download.
        Dim savePath As String = IO.Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.UserProfile),
            "Downloads",
            "wotlk.zip"
        )

        ProgressBar1.Visible = True
        ProgressBar1.Value = 0

        Using client As New WebClient()
            AddHandler client.DownloadProgressChanged, Sub(s, args)
                                                           ' ProgressPercentage runs from 0 to 100, matching
                                                           ' the progress bar's default range. If the server
                                                           ' sends no content length, the percentage stays at
                                                           ' 0.
                                                           ProgressBar1.Value = args.ProgressPercentage
                                                       End Sub

            AddHandler client.DownloadFileCompleted, Sub(s, args)
                                                         ' This callback runs on success, failure and
                                                         ' cancellation alike, so the flag and the bar are
                                                         ' always reset here. Only a download without an
                                                         ' error gets the confirmation box.
                                                         isDownloading = False
                                                         ProgressBar1.Visible = False

                                                         If args.Error Is Nothing Then
                                                             MessageBox.Show("WoW téléchargé !")
                                                         End If
                                                     End Sub

            ' Télécharge le fichier de façon asynchrone
            Try
                ' A WebException from a failed download ends up here with no message, while the
                ' completion callback still resets the flag and hides the bar. Leaving the Using
                ' block disposes the client only after the Await finishes.
                Await client.DownloadFileTaskAsync(New Uri(fileUrl), savePath)
            Catch ex As WebException
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Same flow as the other download button, with ProgressBar2 and its own archive. Because
    ''' isDownloading is shared, neither button starts a download while the other's is still
    ''' running.
    ''' </summary>
    Private Async Sub aion_dl_Click(sender As Object, e As EventArgs) Handles aion_dl.Click
        If isDownloading Then
            MessageBox.Show("Un téléchargement est déjà en cours !")
            Return
        End If

        isDownloading = True
        Dim fileUrl As String = "http://files-host.example:8080/Downloads/aionhof.zip"
        Dim savePath As String = IO.Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.UserProfile),
            "Downloads",
            "aionhof.zip"
        )

        ProgressBar2.Visible = True
        ' Reset to 0 so a second download does not begin with the bar still showing the previous
        ' run's final value.
        ProgressBar2.Value = 0

        Using client As New WebClient()
            AddHandler client.DownloadProgressChanged, Sub(s, args)
                                                           ProgressBar2.Value = args.ProgressPercentage
                                                       End Sub

            AddHandler client.DownloadFileCompleted, Sub(s, args)
                                                         isDownloading = False
                                                         ProgressBar2.Visible = False

                                                         If args.Error Is Nothing Then
                                                             MessageBox.Show("Aion téléchargé !")
                                                         End If
                                                     End Sub

            Try
                Await client.DownloadFileTaskAsync(New Uri(fileUrl), savePath)
            Catch ex As WebException
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' EnsureCoreWebView2Async must finish before CoreWebView2 is usable. The method then clears
    ''' the profile's browsing data, loads the start page with a ticks query so no cached copy is
    ''' used, and shows the control. Form1_Load does not wait for this Async Sub to finish.
    ''' </summary>
    Private Async Sub InitialiserWebView2()
        Try
            ' Assure-toi que le moteur WebView2 fonctionne (sinon l'erreur remonte ici)
            Await WebView21.EnsureCoreWebView2Async()

            ' Supprime les données de navigation
            If WebView21.CoreWebView2 IsNot Nothing Then
                ' Clearing completes before Source is set, so the first navigation starts from an
                ' empty profile rather than data stored by earlier runs.
                Await WebView21.CoreWebView2.Profile.ClearBrowsingDataAsync()

                ' Charge l'URL
                Dim noCacheUrl As String = "?v=" & DateTime.Now.Ticks.ToString()

                ' Setting Source starts the navigation; the control is made visible right after,
                ' so the page may still be loading when it first appears.
                WebView21.Source = New Uri("http://realm-host.example/ico/video.html" & noCacheUrl)

                WebView21.Visible = True
            End If

        Catch ex As Exception
            ' Any failure while starting the engine or clearing data is reported here, and the
            ' view then stays without a loaded page.
            MessageBox.Show("Erreur WebView2 : " & ex.Message)
        End Try
    End Sub
End Class
