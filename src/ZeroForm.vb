Imports System.IO, System.Net

Public Class ZeroForm

    ''' <summary>
    ''' Runs before the form is shown and acts as a one-shot updater driven by two values under
    ''' HKEY_CURRENT_USER\CynoRia. "Updater" is either "no" or the path of a file to delete.
    ''' "Product" is "no", "Launcher" or "Installer", and names which downloaded program to start.
    ''' Both values are reset to "no" at the end, so the update runs once per request.
    ''' </summary>
    Public Sub Loading(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Without a network the form closes and returns before any registry value is read or
        ' written.
        If My.Computer.Network.IsAvailable = False Then
            MsgBox("Jelenleg nincs internet kapcsolat, ezért a program nem indul el!", MsgBoxStyle.Exclamation, "Hiba")
            Me.Close()
            Exit Sub
        End If

        System.Threading.Thread.Sleep(500)

        ' GetValue returns Nothing when the key or value is absent. Seeding both values with "no"
        ' keeps the comparisons below working on a first run.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Updater", Nothing) Is Nothing Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Updater", "no")
        End If

        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Product", Nothing) Is Nothing Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Product", "no")
        End If

        ' Any value other than "no" is treated as a pending update request, and the value itself
        ' is taken as a file path.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Updater", Nothing) <> "no" Then

            ' The old file is deleted only when the path exists, so a stale or already-removed
            ' path is skipped.
            If My.Computer.FileSystem.FileExists(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Updater", Nothing)) = True Then
                My.Computer.FileSystem.DeleteFile(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Updater", Nothing))
            End If

            Try
                ' Both versions are fetched before any download, so a failure here skips every
                ' download and lands in the Catch.
                Dim LauncherVersion As String = Version("Launcher")
                Dim InstallerVersion As String = Version("Installer")

                If LauncherVersion = "off" Then
                    MsgBox("A CynoRia Launcher jelenleg karbantartás alatt van, ezért nem elérhető!", MsgBoxStyle.Exclamation, "Karbantartás")
                Else
                    ' The arguments are an empty user name and password, a progress dialog, a
                    ' 10000 ms timeout and overwriting of an existing file. The version goes into
                    ' the name, so "2.1" saves "CynoRia Launcher 2.1.exe" next to this program.
                    My.Computer.Network.DownloadFile("http://updates.example/dayz/files/Launcher/CynoRiaLauncher.exe", My.Application.Info.DirectoryPath + "\" + "CynoRia Launcher " + LauncherVersion + ".exe", "", "", True, 10000, True)
                End If

                If InstallerVersion = "off" Then
                    MsgBox("A CynoRia Installer jelenleg karbantartás alatt van, ezért nem elérhető!", MsgBoxStyle.Exclamation, "Karbantartás")
                Else
                    My.Computer.Network.DownloadFile("http://updates.example/dayz/files/Launcher/CynoRiaInstaller.exe", My.Application.Info.DirectoryPath + "\" + "CynoRia Installer " + InstallerVersion + ".exe", "", "", True, 10000, True)
                End If

                ' A program is started only if its download was attempted, meaning its version was
                ' not "off".
                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Product", Nothing) = "Launcher" AndAlso LauncherVersion <> "off" Then
                    Process.Start(My.Application.Info.DirectoryPath + "\" + "CynoRia Launcher " + LauncherVersion + ".exe")
                End If

                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CynoRia", "Product", Nothing) = "Installer" AndAlso InstallerVersion <> "off" Then
                    Process.Start(My.Application.Info.DirectoryPath + "\" + "CynoRia Installer " + InstallerVersion + ".exe")
                End If
            Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is OperationCanceledException
                MsgBox("A frissítés nem sikerült! " + ex.Message, MsgBoxStyle.Exclamation, "Hiba")
                ' Leaving here skips the reset below, so the request stays in the registry and is
                ' retried on the next start.
                Me.Close()
                Exit Sub
            End Try

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Updater", "no")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Product", "no")

            ' Close does not end the handler, so execution continues to the reset below.
            Me.Close()

        End If

        ' Reached on the normal path whether or not an update ran, leaving both values at "no".
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Updater", "no")
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Product", "no")

    End Sub

    Private Sub Download_Click(sender As Object, e As EventArgs) Handles Download.Click

        If My.Computer.Network.IsAvailable = False Then
            MsgBox("Jelenleg nincs internet kapcsolat!", MsgBoxStyle.Exclamation, "Hiba")
            Exit Sub
        End If

        Dim SaveFolder As New FolderBrowserDialog
        SaveFolder.SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop
        SaveFolder.Description = "Ide töltöm le a CynoRia Launcher-t és Installer-t:"
        SaveFolder.ShowNewFolderButton = False

        ' A cancelled folder dialog does nothing, and the registry is left untouched.
        If SaveFolder.ShowDialog() = DialogResult.OK Then

            ' A manual download clears any pending update request so the next start does not
            ' repeat it.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Updater", "no")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CynoRia", "Product", "no")

            Try
                Dim LauncherVersion As String = Version("Launcher")
                Dim InstallerVersion As String = Version("Installer")

                If LauncherVersion <> "off" Then
                    ' These downloads use a 999 ms timeout instead of the 10000 ms used at
                    ' startup.
                    My.Computer.Network.DownloadFile("http://updates.example/dayz/files/Launcher/CynoRiaLauncher.exe", SaveFolder.SelectedPath + "\" + "CynoRia Launcher " + LauncherVersion + ".exe", "", "", True, 999, True)
                End If

                If InstallerVersion <> "off" Then
                    My.Computer.Network.DownloadFile("http://updates.example/dayz/files/Launcher/CynoRiaInstaller.exe", SaveFolder.SelectedPath + "\" + "CynoRia Installer " + InstallerVersion + ".exe", "", "", True, 999, True)
                End If

                ' The success message appears whenever at least one product was not "off", even if
                ' only one of them was downloaded.
                If LauncherVersion = "off" AndAlso InstallerVersion = "off" Then
                    MsgBox("A CynoRia Launcher és Installer jelenleg karbantartás alatt van, ezért nem elérhető!", MsgBoxStyle.Exclamation, "Karbantartás")
                Else
                    MsgBox("A letöltés sikeresen befejeződött!", MsgBoxStyle.Information, "Hiba")
                End If
            Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is OperationCanceledException
                ' Unlike the startup path, a failure here keeps the form open.
                MsgBox("A letöltés nem sikerült! " + ex.Message, MsgBoxStyle.Exclamation, "Hiba")
            End Try

        End If

    End Sub

    Private Sub WebOpen_Click(sender As Object, e As EventArgs) Handles WebOpen.Click
        Process.Start("http://dayz.updates.example/")
    End Sub

    Private Sub CloseForm_Click(sender As Object, e As EventArgs) Handles CloseForm.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the first line of the server file On&lt;Product&gt;.txt. "off" means the product is
    ''' under maintenance. Any other text is used as-is as the version in file names. An empty file
    ''' makes ReadLine return Nothing, which callers treat as not "off".
    ''' </summary>
    Function Version(ByVal Product As String) As String

        Dim ServerVersion As String
        Using FileWeb As New WebClient, VersionReader As New IO.StreamReader(FileWeb.OpenRead("http://updates.example/dayz/files/Launcher/On" + Product + ".txt"))
            ServerVersion = VersionReader.ReadLine
        End Using

        If ServerVersion = "off" Then
            Return "off"
        End If

        Return ServerVersion

    End Function

#Region "Control"

    ''' <summary>
    ''' The hover handlers swap the button image and show a matching picture in State. Leaving a
    ''' button restores State_Updater, except for CloseForm, which never changes State.
    ''' </summary>
    Private Sub Download_MouseEnter(sender As Object, e As EventArgs) Handles Download.MouseEnter
        Me.Download.Image = My.Resources.Arrow_Hover
        Me.State.BackgroundImage = My.Resources.State_Download
    End Sub

    Private Sub Download_MouseLeave(sender As Object, e As EventArgs) Handles Download.MouseLeave
        Me.Download.Image = My.Resources.Arrow_Alap
        Me.State.BackgroundImage = My.Resources.State_Updater
    End Sub

    Private Sub WebOpen_MouseEnter(sender As Object, e As EventArgs) Handles WebOpen.MouseEnter
        Me.WebOpen.Image = My.Resources.Web_Hover
        Me.State.BackgroundImage = My.Resources.State_Webpage
    End Sub

    Private Sub WebOpen_MouseLeave(sender As Object, e As EventArgs) Handles WebOpen.MouseLeave
        Me.WebOpen.Image = My.Resources.Web_Alap
        Me.State.BackgroundImage = My.Resources.State_Updater
    End Sub

    Private Sub CloseForm_MouseEnter(sender As Object, e As EventArgs) Handles CloseForm.MouseEnter
        Me.CloseForm.Image = My.Resources.Close_Hover
    End Sub

    Private Sub CloseForm_MouseLeave(sender As Object, e As EventArgs) Handles CloseForm.MouseLeave
        Me.CloseForm.Image = My.Resources.Close_Alap
    End Sub
#End Region

End Class
