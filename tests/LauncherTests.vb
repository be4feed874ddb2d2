' Drives Form1 as a player does: shown as My.Application shows it, its pictures clicked, its
' message boxes read and answered as they open.
Public Class LauncherTests
    Implements IDisposable

    ''' <summary>
    ''' Holds each message box's text in the order the answerer found it. Tests compare it with the
    ''' expected French strings, and the update test clears it between rounds.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, so it still runs while a modal message box pumps
    ''' its own loop. It only ticks while messages are being pumped, which happens during a modal
    ''' box, Show, Pump or DoEvents.
    ''' </summary>
    Private ReadOnly answerer As New Windows.Forms.Timer With {.Interval = 50}
    ''' <summary>
    ''' This is the answer given to every box. It stays OK unless a test changes it, as the update
    ''' test does with No.
    ''' </summary>
    Private reply As DialogResult = DialogResult.OK
    ''' <summary>
    ''' UiContext fills this with exceptions thrown by posted callbacks. The failed-download test
    ''' asserts that it stays empty.
    ''' </summary>
    Private ReadOnly thrown As New List(Of Exception)
    ''' <summary>
    ''' Archives are expected to be saved in the user's Downloads folder.
    ''' </summary>
    Private ReadOnly downloads As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads")

    Public Sub New()
        ' Boxes are matched by the type name MessageBoxForm, and their text is read from the
        ' private field msgbox_text by reflection. This ties the handler to that WinForms
        ' implementation.
        AddHandler answerer.Tick, Sub()
                                      For Each box In Application.OpenForms.Cast(Of Form).ToArray()
                                          ' Checking for DialogResult None skips a box that has
                                          ' been answered but not yet closed. That way each box is
                                          ' recorded once.
                                          If box.GetType().Name = "MessageBoxForm" AndAlso box.DialogResult = DialogResult.None Then
                                              messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                              ' Setting DialogResult on a modal form ends its
                                              ' ShowDialog. The code under test then receives
                                              ' reply as the result.
                                              box.DialogResult = reply
                                          End If
                                      Next
                                  End Sub
        ' Dispose stops the not-yet-started timer and deletes leftover game folders and archives,
        ' so every test starts from the same disk state. xUnit creates one instance per test and
        ' disposes it afterwards.
        Dispose() ' clears what an interrupted run left behind
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Stop()
        ' Both folders sit under the executable's folder, where the tests and Form1's actions
        ' create them. Delete with True removes them along with all their contents.
        For Each folder In {"wotlk", "aion"}
            If Directory.Exists(Path.Combine(Application.StartupPath, folder)) Then Directory.Delete(Path.Combine(Application.StartupPath, folder), True)
        Next
        File.Delete(Path.Combine(downloads, "wotlk.zip"))
        File.Delete(Path.Combine(downloads, "aionhof.zip"))
    End Sub

    ' Application.Run gives the UI thread a WindowsFormsSynchronizationContext, so the downloads'
    ' events come back to it. What a callback posted to it throws, .NET Framework reports as
    ' unhandled and Mono drops unseen; this context hands on to it and keeps what is thrown.
    Private Class UiContext
        Inherits SynchronizationContext
        ''' <summary>
        ''' Posts are passed on to a real WinForms context, so callbacks still run on the UI thread
        ''' inside its message loop.
        ''' </summary>
        Private ReadOnly ui As New WindowsFormsSynchronizationContext()
        ''' <summary>
        ''' Open sets this to the test's own list, so each test sees only its own exceptions.
        ''' </summary>
        Public Thrown As List(Of Exception)

        ''' <summary>
        ''' Only Post is overridden. Send and the other members keep SynchronizationContext's
        ''' default behaviour.
        ''' </summary>
        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            ui.Post(Sub(s)
                        Try
                            ' Any exception from the callback is caught here and recorded, rather
                            ' than escaping into the message loop.
                            d(s)
                        Catch ex As Exception
                            Thrown.Add(ex)
                        End Try
                    End Sub, state)
        End Sub
    End Class

    Private Function Open() As Form1
        ' With auto-install off, creating Form1's controls leaves the UiContext set on the next
        ' line in place.
        WindowsFormsSynchronizationContext.AutoInstall = False ' else each new control puts Mono's back
        ' The context must be set before Form1 is created and shown. Otherwise async work started
        ' while loading would capture a different context.
        SynchronizationContext.SetSynchronizationContext(New UiContext With {.Thrown = thrown})
        ' The timer is started before Show because Form1 can open a message box while loading, as
        ' the update check does.
        answerer.Start()
        Dim form As New Form1()
        ' Show, unlike ShowDialog, returns at once and leaves the test to drive the form. Load
        ' handlers run during this call.
        form.Show()
        Return form
    End Function

    Private Shared Sub Raise(form As Form, name As String, Optional handler As String = "OnClick")
        ' This invokes the protected OnClick, or another On method, of a named direct child
        ' control. That raises the event as real input would, without needing a mouse or a visible
        ' window.
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Controls(name), {EventArgs.Empty})
    End Sub

    Private Shared Sub Pump(done As Func(Of Boolean))
        ' The ten-second cap stops a test from hanging when the awaited condition never comes
        ' true. The caller's assertions then report the failure.
        Dim timeout = DateTime.Now.AddSeconds(10)
        Do Until done() OrElse DateTime.Now > timeout
            ' DoEvents processes queued messages, so posted download callbacks and the answerer's
            ' ticks run on this thread.
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ' Serves each path's bytes on the realm's and the files' ports once the gate is open; other paths get 404.
    Private Shared Function Serve(files As Dictionary(Of String, Byte()), Optional gate As ManualResetEvent = Nothing) As HttpListener
        Dim listener As New HttpListener()
        ' A single listener answers both ports and matches requests by path only, so one
        ' dictionary serves both.
        listener.Prefixes.Add("http://*:80/")
        listener.Prefixes.Add("http://*:8080/")
        listener.Start()
        ' The thread is a background thread, so it does not keep the test process alive.
        Dim server As New Thread(Sub()
                                     Try
                                         Do
                                             ' GetContext blocks until a request arrives. Closing
                                             ' the listener makes it throw, and the empty Catch
                                             ' then ends the loop.
                                             Dim context = listener.GetContext()
                                             ' With a gate, each request waits until the test sets
                                             ' it, which holds a download in progress while the
                                             ' test acts.
                                             gate?.WaitOne()
                                             Dim body As Byte() = Nothing
                                             ' The lookup uses AbsolutePath, so query strings are
                                             ' ignored and dictionary keys must begin with a
                                             ' slash.
                                             If files.TryGetValue(context.Request.Url.AbsolutePath, body) Then
                                                 context.Response.OutputStream.Write(body, 0, body.Length)
                                             Else
                                                 context.Response.StatusCode = 404
                                             End If
                                             ' Closing the response sends it and ends the client's
                                             ' wait.
                                             context.Response.Close()
                                         Loop
                                     Catch ex As Exception
                                     End Try
                                 End Sub) With {.IsBackground = True}
        server.Start()
        ' Callers close the listener, either with Using or with Close, and that also stops the
        ' server thread.
        Return listener
    End Function

    <Fact>
    Public Sub StartShowsArtAndWelcomeVideo()
        Dim form = Open()
        Assert.NotNull(form.BackgroundImage)
        Assert.NotNull(form.Icon)
        For Each box In form.Controls.OfType(Of PictureBox)()
            Assert.NotNull(box.BackgroundImage)
        Next
        ' The control is cast so its Source can be read; Source records the last address the form
        ' sent it to.
        Dim viewer = CType(form.Controls("WebView21"), WebView2)
        Assert.True(viewer.Visible)
        Assert.Matches("^http://realm-host\.example/ico/video\.html\?v=\d+$", viewer.Source.ToString())
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub UpdatePromptsOnlyForNewerVersion()
        ' Declining the update keeps the form open, so its visibility can be checked after each
        ' round.
        reply = DialogResult.No
        ' The four rounds are: a newer version with a trailing line feed, 1.0, text that is not a
        ' version, and no server at all so the request fails. Only the first round is expected to
        ' prompt.
        For Each remote In {"1.1" & vbLf, "1.0", "soon", Nothing}
            messages.Clear()
            Dim server = If(remote Is Nothing, Nothing, Serve(New Dictionary(Of String, Byte()) From {{"/launcher/version.txt", Text.Encoding.ASCII.GetBytes(remote)}}))
            Dim form = Open()
            ' The server closes as soon as Open returns, so the assertions rely on the version
            ' check having finished during Show.
            server?.Close()
            Assert.True(form.Visible)
            ' In VB, comparing Nothing with a non-empty string gives False, so the server-less
            ' round takes the Else branch.
            If remote = "1.1" & vbLf Then
                Assert.StartsWith("Une nouvelle version du launcher est disponible !", Assert.Single(messages))
            Else
                Assert.Empty(messages)
            End If
        Next
    End Sub

    <Fact>
    Public Sub DownloadSavesArchiveOneAtATime()
        ' The folder is created in case the profile has none, because the archive is written
        ' there.
        Directory.CreateDirectory(downloads)
        Dim form = Open()
        ' The gate holds the server's reply, which keeps the first download in progress while the
        ' second button is pressed.
        Dim gate As New ManualResetEvent(False)
        Using Serve(New Dictionary(Of String, Byte()) From {{"/dl/game/wotlk.zip", {1, 2, 3}}}, gate)
            Raise(form, "wow_dl")
            ' The progress bar must appear as soon as the download starts, before any byte
            ' arrives.
            Assert.True(form.Controls("ProgressBar1").Visible)
            ' Pressing the second button during the held download should produce the "already in
            ' progress" box.
            Raise(form, "aion_dl")
            gate.Set()
            ' Two boxes are expected: the refusal first, then the completion message once the gate
            ' opens.
            Pump(Function() messages.Count = 2)
        End Using
        Assert.Equal({"Un téléchargement est déjà en cours !", "WoW téléchargé !"}, messages)
        Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(Path.Combine(downloads, "wotlk.zip")))
        Assert.False(form.Controls("ProgressBar1").Visible)
    End Sub

    <Fact>
    Public Sub FailedDownloadSaysNothingAndCanStartAgain()
        Directory.CreateDirectory(downloads)
        Dim form = Open()
        ' The dictionary starts empty, so every request gets a 404 and both downloads fail.
        Dim files As New Dictionary(Of String, Byte())
        Using Serve(files)
            Raise(form, "wow_dl")
            ' Failure is detected by the bar hiding, because a failed download shows no message.
            Pump(Function() Not form.Controls("ProgressBar1").Visible)
            Raise(form, "aion_dl")
            Pump(Function() Not form.Controls("ProgressBar2").Visible)
            Assert.Empty(messages)
            ' The entry is added while the server runs. The server thread reads the same
            ' dictionary on its next request.
            files("/Downloads/aionhof.zip") = {4, 5}
            Raise(form, "aion_dl")
            Pump(Function() messages.Count > 0)
        End Using
        Assert.Equal({"Aion téléchargé !"}, messages)
        ' An empty list shows that no posted callback threw during the failed downloads.
        Assert.Empty(thrown)
        Assert.Equal(New Byte() {4, 5}, File.ReadAllBytes(Path.Combine(downloads, "aionhof.zip")))
    End Sub

    <Fact>
    Public Sub InfoPagesAndVideosShowInTheViewer()
        Dim form = Open()
        Dim viewer = CType(form.Controls("WebView21"), WebView2)
        ' Hiding the viewer first means the Visible assertion proves the click showed it again.
        Dim shown = Function(button As String)
                        viewer.Visible = False
                        Raise(form, button)
                        Assert.True(viewer.Visible)
                        Return viewer.Source.ToString()
                    End Function
        Assert.Equal("http://realm-host.example/infos/wow_infos.php", shown("wow_infos"))
        Assert.Equal("http://realm-host.example/infos/aion_infos.php", shown("aion_infos"))
        For Each game In {"wow", "aion"}
            Dim first = shown(game & "_video")
            Assert.Matches("^http://realm-host\.example/ico/" & game & "_video\.mp4\?v=\d+$", first)
            ' Two presses of the same video button must give different addresses, so the number in
            ' the query has to change each time.
            Assert.NotEqual(first, shown(game & "_video"))
        Next
    End Sub

    <Fact>
    Public Sub CachePurgeDeletesTheFolderOrSaysItIsMissing()
        Dim form = Open()
        ' Each cache folder gets a nested folder and a file, so the purge only passes if deletion
        ' is recursive.
        For Each folder In {"wotlk/Cache", "aion/shaders/Cache"}
            Directory.CreateDirectory(Path.Combine(Application.StartupPath, folder, "sub"))
            File.WriteAllText(Path.Combine(Application.StartupPath, folder, "sub", "file"), "")
        Next
        Raise(form, "wow_cache")
        Raise(form, "aion_cache")
        Assert.False(Directory.Exists(Path.Combine(Application.StartupPath, "wotlk/Cache")))
        Assert.False(Directory.Exists(Path.Combine(Application.StartupPath, "aion/shaders/Cache")))
        ' The second presses find the folders already gone, which produces the two "missing"
        ' messages.
        Raise(form, "wow_cache")
        Raise(form, "aion_cache")
        ' Messages arrive in click order: the first game's folder deleted, the second's deleted,
        ' then the first's missing and the second's missing.
        Assert.StartsWith("Dossier Cache supprimé.", messages(0))
        Assert.Equal("Le cache a été volatilisé !", messages(1))
        Assert.StartsWith("Le dossier Cache est introuvable.", messages(2))
        Assert.Equal("Pas de dossier Cache ici.", messages(3))
    End Sub

    <Fact>
    Public Sub RealmlistAndAionConfigAreWritten()
        Dim form = Open()
        Dim realmlist = Path.Combine(Application.StartupPath, "wotlk", "Data", "frFR", "realmlist.wtf")
        Raise(form, "wow_realmlist")
        Raise(form, "aion_config")
        ' The expected content is exact: two lines joined by CRLF, with no trailing newline.
        Assert.Equal("set realmlist realm-host.example" & vbCrLf & "set serverAlert Bastion Nordique", File.ReadAllText(realmlist))
        Assert.Equal("-ip:203.0.113.7 -port:2106 -cc:2 -lang:fr -noweb -noauthgg -nowebshop", File.ReadAllText(Path.Combine(Application.StartupPath, "aion", "launcher.config")))
        ' A folder standing where the file goes makes the write fail.
        File.Delete(realmlist)
        ' A directory at the file's path makes the next write fail, and that error box becomes the
        ' third message.
        Directory.CreateDirectory(realmlist)
        Raise(form, "wow_realmlist")
        ' Take(2) is used because the error box follows as a third message.
        Assert.Equal({"Le realmlist a été mis à jour pour le serveur Bastion Nordique !", "La configuration a été mise à jour !"}, messages.Take(2))
        Assert.StartsWith("Erreur lors de la modification du fichier : ", messages(2))
    End Sub

    <Fact>
    Public Sub SitesShowTheirErrorWhereNoBrowserOpens()
        Dim form = Open()
        ' Both site buttons are expected to report, in a box, that no browser could be started,
        ' while the form stays open.
        Raise(form, "wow_site")
        Raise(form, "aion_site")
        Assert.StartsWith("Impossible d'ouvrir le navigateur : ", messages(0))
        Assert.StartsWith("Erreur : ", messages(1))
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub PlayStartsTheClientInItsFolderAndCloses()
        Dim client = Path.Combine(Application.StartupPath, "wotlk", "Wow.exe")
        Directory.CreateDirectory(Path.GetDirectoryName(client))
        ' The script stands in the client's place and writes its working directory to a file, so
        ' the test can check where it was started.
        File.WriteAllText(client, "#!/bin/sh" & vbLf & "pwd > started" & vbLf)
        ' chmod gives the script execute permission, which Process.Start needs in order to run it.
        Process.Start("chmod", "+x " & client).WaitForExit()
        Dim form = Open()
        ' No client is created for the second game, so its play button must report the missing
        ' file.
        Raise(form, "aion_play")
        Assert.Equal({"Le fichier aion.exe est introuvable !"}, messages)
        Raise(form, "wow_play")
        ' Launching the client closes and disposes the form at once.
        Assert.True(form.IsDisposed)
        Dim started = Path.Combine(Path.GetDirectoryName(client), "started")
        ' The test waits for the file to exist and have content, because the script runs in a
        ' separate process after the form has closed.
        Pump(Function() File.Exists(started) AndAlso New FileInfo(started).Length > 0)
        Assert.Equal(Path.GetDirectoryName(client), File.ReadAllText(started).Trim())
    End Sub

    <Fact>
    Public Sub HoverSwapsPicturesAndCloseEnds()
        Dim form = Open()
        ' The test reads Launcher.Resources from Form1's assembly to get the images the form
        ' should be showing.
        Dim art As New Resources.ResourceManager("Launcher.Resources", GetType(Form1).Assembly)
        ' Only the top-left pixel of each image is compared, so the test relies on the normal and
        ' hover images differing there.
        Dim pixel = Function(image As Object) CType(image, Bitmap).GetPixel(0, 0)
        For Each button In {"wow_infos", "wow_cache", "wow_realmlist", "wow_site", "wow_video", "wow_play",
                            "aion_infos", "aion_cache", "aion_config", "aion_site", "aion_video", "aion_play", "fermeture"}
            ' The close button's control is named fermeture, while its images are named close.
            Dim picture = If(button = "fermeture", "close", button)
            Raise(form, button, "OnMouseEnter")
            Assert.Equal(pixel(art.GetObject(picture & "_hover")), pixel(CType(form.Controls(button), PictureBox).Image))
            Raise(form, button, "OnMouseLeave")
            Assert.Equal(pixel(art.GetObject(picture)), pixel(CType(form.Controls(button), PictureBox).Image))
        Next
        ' Clicking the close button must dispose the form.
        Raise(form, "fermeture")
        Assert.True(form.IsDisposed)
    End Sub
End Class
