Imports System.Reflection
Imports System.Resources
Imports Microsoft.Win32
Imports Xunit

' Drives ZeroForm as the program shows it, against the update server stand-in on the port that http_proxy names.
' Run with HOME set to an empty folder: Mono keeps HKCU, the Desktop and the opener's log (stubs/xdg-open) there.
Public Class ZeroFormTests

    ''' <summary>
    ''' Served is set by Serve when the class is first used, so the update server is running before
    ''' any test starts, and every test shares that one served folder, the registry values and the
    ''' opener log, each rewriting them before it shows the form.
    ''' </summary>
    Private Shared ReadOnly Served As String = Serve()
    Private Shared ReadOnly Art As New ResourceManager("Zero.Resources", GetType(ZeroForm).Assembly)
    Private Shared ReadOnly Home As String = Environment.GetEnvironmentVariable("HOME")
    Private Shared ReadOnly ProgramFolder As String = Path.GetDirectoryName(GetType(ZeroForm).Assembly.Location)
    ''' <summary>
    ''' Unhandled is never reset, so an exception from the UI thread in any earlier test also fails
    ''' the check in AVersionThatCannotBeReadIsReportedAndTheStartUpRequestStays.
    ''' </summary>
    Private Shared Unhandled As Exception

    Private Shared Function Serve() As String
        ' A random folder under the temp path keeps each run's served files apart from earlier
        ' runs.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        ' The server listens on the port of the http_proxy address, so the form's requests through
        ' that proxy reach this folder.
        UpdateServer.Start(folder, New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port)
        AddHandler Application.ThreadException, Sub(sender, e) Unhandled = e.Exception
        Return folder
    End Function

    ''' <summary>
    ''' The version files end in a line feed, unlike the bare "1.4.2" written later, so both forms
    ''' of the file are read; "off" as a version stands for a product under maintenance.
    ''' </summary>
    Private Shared Sub Publish(launcherVersion As String, installerVersion As String)
        File.WriteAllText(Path.Combine(Served, "OnLauncher.txt"), launcherVersion + vbLf)
        File.WriteAllText(Path.Combine(Served, "OnInstaller.txt"), installerVersion + vbLf)
        File.WriteAllText(Path.Combine(Served, "CynoRiaLauncher.exe"), "launcher")
        File.WriteAllText(Path.Combine(Served, "CynoRiaInstaller.exe"), "installer")
        ' Deleting the opener log leaves Opened and the later log checks only the lines written
        ' after this call.
        File.Delete(Path.Combine(Home, "xdg-open.log"))
    End Sub

    ''' <summary>
    ''' "no" in both values means no start-up request; the start-up test expects the form to write
    ''' "no" back once it has handled one.
    ''' </summary>
    Private Shared Sub Ask(updater As String, product As String)
        Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Updater", updater)
        Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Product", product)
    End Sub

    ' Shows the window as the program does; each modal dialog that it opens is answered with OK.
    Private Shared Function Show() As ZeroForm
        Dim form As New ZeroForm
        ' The timer ticks on the UI thread every 100 ms, so it also fires while a modal dialog is
        ' running.
        Dim answer As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler answer.Tick, Sub()
                                    ' ToList takes a copy because closing a dialog changes
                                    ' Application.OpenForms during the loop.
                                    For Each dialog As Form In Application.OpenForms.OfType(Of Form).Where(Function(open) open IsNot form).ToList()
                                        dialog.DialogResult = DialogResult.OK
                                    Next
                                End Sub
        ' Disposing the timer with the form stops it from answering dialogs of later tests.
        AddHandler form.Disposed, Sub() answer.Dispose()
        form.Show()
        Return form
    End Function

    Private Shared Sub Raise(box As PictureBox, handler As String)
        ' This calls the protected Control method of that name, such as OnClick, which fires the
        ' box's event handlers without a real mouse; a misspelt name makes GetMethod give Nothing,
        ' and the Invoke then throws.
        GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {EventArgs.Empty})
    End Sub

    Private Shared Sub AssertArt(name As String, image As Image)
        ' Only the top-left pixels are compared, so two resources that share that pixel would pass
        ' as the same image.
        Assert.Equal(CType(Art.GetObject(name), Bitmap).GetPixel(0, 0), CType(image, Bitmap).GetPixel(0, 0))
    End Sub

    ' The mouse over the box shows its hover image and the banner; away again, its normal image and the updater banner.
    Private Shared Sub AssertHover(form As ZeroForm, box As PictureBox, hover As String, normal As String, banner As String)
        Raise(box, "OnMouseEnter")
        AssertArt(hover, box.Image)
        AssertArt(banner, form.State.BackgroundImage)
        Raise(box, "OnMouseLeave")
        AssertArt(normal, box.Image)
        AssertArt("State_Updater", form.State.BackgroundImage)
    End Sub

    ' Clicks Download; the dialog is answered with the folder that it offers, the Desktop, and the window stays open.
    Private Shared Function DownloadToDesktop() As String
        ' CreateDirectory gives back the existing folder if an earlier test already made it.
        Dim desktop As String = Directory.CreateDirectory(Path.Combine(Home, "Desktop")).FullName
        Ask("no", "no")
        Using form As ZeroForm = Show()
            Raise(form.Download, "OnClick")
            Assert.False(form.IsDisposed)
        End Using
        Return desktop
    End Function

    ''' <summary>
    ''' Waits up to 50 tries of 100 ms, about 5 seconds, because the opener runs in its own process
    ''' and writes its log later; expected must match a whole line of that log.
    ''' </summary>
    Private Shared Function Opened(expected As String) As Boolean
        Dim log As String = Path.Combine(Home, "xdg-open.log")
        For wait As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllLines(log).Contains(expected) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    <Fact>
    Public Sub HoverSwapsImagesAndBannerAndCloseClosesTheWindow()
        Ask("no", "no")
        Using form As ZeroForm = Show()
            AssertArt("HatterNew", form.BackgroundImage)
            Assert.NotNull(form.Icon)
            Assert.NotNull(form.Download.BackgroundImage)
            AssertArt("Web_Alap", form.WebOpen.BackgroundImage)
            AssertArt("Close_Alap", form.CloseForm.BackgroundImage)
            AssertArt("State_Updater", form.State.BackgroundImage)

            AssertHover(form, form.Download, "Arrow_Hover", "Arrow_Alap", "State_Download")
            AssertHover(form, form.WebOpen, "Web_Hover", "Web_Alap", "State_Webpage")
            AssertHover(form, form.CloseForm, "Close_Hover", "Close_Alap", "State_Updater")

            ' Clicking Close disposes the form before Using ends, and a second Dispose does
            ' nothing.
            Raise(form.CloseForm, "OnClick")
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub StartUpUpdateReplacesTheOldFileStartsTheProductThatAskedAndCloses()
        ' The Launcher that asked is under maintenance: there is nothing of it to start.
        Publish("off", "2.0.1")
        Dim oldFile As String = Path.Combine(Home, "CynoRia Launcher 1.0.exe")
        Ask(oldFile, "Launcher")
        ' The form handles the start-up request while it is shown and closes itself, so IsDisposed
        ' is already true here.
        Assert.True(Show().IsDisposed)

        ' Only the Launcher version changes; the Installer stays at 2.0.1 from Publish.
        File.WriteAllText(Path.Combine(Served, "OnLauncher.txt"), "1.4.2")
        File.WriteAllText(oldFile, "old")
        Ask(oldFile, "Launcher")
        Dim launcher As String = Path.Combine(ProgramFolder, "CynoRia Launcher 1.4.2.exe")
        Dim installer As String = Path.Combine(ProgramFolder, "CynoRia Installer 2.0.1.exe")
        ' The expected files are deleted first so leftovers from an earlier run cannot pass the
        ' checks below.
        File.Delete(launcher)
        File.Delete(installer)

        Assert.True(Show().IsDisposed)
        Assert.False(File.Exists(oldFile))
        Assert.Equal("launcher", File.ReadAllText(launcher))
        Assert.Equal("installer", File.ReadAllText(installer))
        Assert.True(Opened(launcher))
        ' The log still holds the lines from the first Show, so this checks that the Launcher
        ' under maintenance was never started there.
        Assert.DoesNotContain(Path.Combine(ProgramFolder, "CynoRia Launcher off.exe"), File.ReadAllLines(Path.Combine(Home, "xdg-open.log")))
        Assert.Equal("no", Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Updater", Nothing))
        Assert.Equal("no", Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Product", Nothing))
    End Sub

    <Fact>
    Public Sub DownloadPutsBothProductsIntoThePickedFolder()
        Publish("1.4.3", "2.0.2")
        Dim desktop As String = DownloadToDesktop()
        Assert.Equal("launcher", File.ReadAllText(Path.Combine(desktop, "CynoRia Launcher 1.4.3.exe")))
        Assert.Equal("installer", File.ReadAllText(Path.Combine(desktop, "CynoRia Installer 2.0.2.exe")))
    End Sub

    <Fact>
    Public Sub ProductUnderMaintenanceIsNotDownloaded()
        Publish("off", "2.0.3")
        Dim desktop As String = DownloadToDesktop()
        Assert.False(File.Exists(Path.Combine(desktop, "CynoRia Launcher off.exe")))
        Assert.True(File.Exists(Path.Combine(desktop, "CynoRia Installer 2.0.3.exe")))
    End Sub

    <Fact>
    Public Sub AVersionThatCannotBeReadIsReportedAndTheStartUpRequestStays()
        Publish("1.4.4", "2.0.4")
        ' Without OnInstaller.txt the server answers 404, so the Installer version cannot be read.
        File.Delete(Path.Combine(Served, "OnInstaller.txt"))
        Ask(Path.Combine(Home, "CynoRia Installer 1.0.exe"), "Installer")
        Assert.True(Show().IsDisposed)
        Assert.Null(Unhandled)
        ' The request is left in the registry, so it is handled again at the next start.
        Assert.Equal("Installer", Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Product", Nothing))

        ' After the failed request, the window still opens and stays open when Download is
        ' clicked.
        DownloadToDesktop()
    End Sub

    <Fact>
    Public Sub WebOpensTheWebsite()
        Publish("1.4.2", "2.0.1")
        Ask("no", "no")

        Using form As ZeroForm = Show()
            Raise(form.WebOpen, "OnClick")
        End Using

        Assert.True(Opened("http://dayz.updates.example/"))
    End Sub

End Class
