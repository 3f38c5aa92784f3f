Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Public Class Form1
    ''' <summary>
    ''' Every path below is built from the current user's roaming application data folder. The game
    ''' lives under its .minecraft subfolder, and the temp work area sits under bin\backups\temp,
    ''' which tempclear wipes.
    ''' </summary>
    Dim appdata As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    ''' <summary>
    ''' The live game jar. Installer unpacks it, patches it, rebuilds it and finally overwrites this
    ''' file with the rebuilt copy.
    ''' </summary>
    Dim jarPath As String = appdata + "\.minecraft\bin\minecraft.jar"
    ''' <summary>
    ''' Unpacked contents of the game jar. Class files from the mod are copied in here, and the
    ''' folder is zipped back into jarNewPath.
    ''' </summary>
    Dim savePath As String = appdata + "\.minecraft\bin\backups\temp\Minecraft_jar\"
    ''' <summary>
    ''' The rebuilt jar before it is copied over jarPath. tempclear deletes it afterwards.
    ''' </summary>
    Dim jarNewPath As String = (appdata & "\.minecraft\bin\backups\temp\minecraft.jar")
    ''' <summary>
    ''' Signature folder inside the unpacked jar. Installer deletes it because signature entries
    ''' would no longer match once classes are replaced.
    ''' </summary>
    Dim Metainf As String = appdata + "\.minecraft\bin\backups\temp\Minecraft_jar\META-INF"
    ''' <summary>
    ''' The downloaded mod zip is unpacked here. Installer then looks for the class, mods, resources
    ''' and minecraft subfolders named by the next four fields.
    ''' </summary>
    Dim modPath As String = appdata + "\.minecraft\bin\backups\temp\Minecraft_mod\"
    Dim classPath As String = appdata + "\.minecraft\bin\backups\temp\Minecraft_mod\class\"
    Dim modsPath As String = appdata + "\.minecraft\bin\backups\temp\Minecraft_mod\mods\"
    Dim resPath As String = appdata + "\.minecraft\bin\backups\temp\Minecraft_mod\resources\"
    Dim minecraftPath As String = appdata + "\.minecraft\bin\backups\temp\Minecraft_mod\minecraft\"
    ''' <summary>
    ''' Same folder as savePath. The mod's class files are copied straight into the root of the
    ''' unpacked jar.
    ''' </summary>
    Dim class1Path As String = appdata + "\.minecraft\bin\backups\temp\Minecraft_jar\"
    ''' <summary>
    ''' Live destination folders in the game directory. They receive the contents of the matching
    ''' Minecraft_mod subfolders.
    ''' </summary>
    Dim res1Path As String = (appdata & "\.minecraft\resources\")
    Dim mods1Path As String = (appdata & "\.minecraft\mods\")
    ''' <summary>
    ''' The whole game folder. backup zips it, restore extracts into it, and the mod's minecraft
    ''' subfolder is copied into it.
    ''' </summary>
    Dim minecraft1Path As String = (appdata & "\.minecraft\")
    Dim configPath As String = (appdata & "\.minecraft\config\")
    ''' <summary>
    ''' Backups are always written to this fixed folder on drive C, whatever the application data
    ''' location is.
    ''' </summary>
    Dim minecraftBackup As String = "C:\Minecraft_Backup"
    ''' <summary>
    ''' True while a backup or install thread is running. FormClosing reads it to decide whether to
    ''' ask the user before closing.
    ''' </summary>
    Dim threadwork As Boolean
    ''' <summary>
    ''' Whitespace-separated fields of the downloaded about text. Field 0 is an installer version,
    ''' field 1 a page address and field 2 the mod version.
    ''' </summary>
    Dim versionParts() As String
    Dim version_info As String
    ''' <summary>
    ''' Installed holds the mod version recorded next to the cached zip; new holds the version read
    ''' from the about text. Timer1_Tick compares them.
    ''' </summary>
    Dim modVersion_Installed, modVersion_new As String
    '--------------------CHANGE CODE BELOW BY MODDER IF NEEDED--------------------------------------------------------
    Dim webpage As String = "http://forum.minecraftuser.jp/viewtopic.php?f=13&t=4959"
    Dim modIs As String = ("MiniSlots")
    ''' <summary>
    ''' Both download addresses are the "downloads" app setting with a file name appended, so that
    ''' setting needs to end with a path separator.
    ''' </summary>
    Dim aboutdownload As String = ConfigurationManager.AppSettings("downloads") + "MiniSlots1.2.5.txt"
    Dim mod_download As String = ConfigurationManager.AppSettings("downloads") + "MiniSlots1.2.5.zip"
    ''' <summary>
    ''' Local cache of the mod zip. Installer downloads only when this file is missing, and a
    ''' sibling file with ".txt" appended records which mod version it holds.
    ''' </summary>
    Dim modtemp As String = appdata + "\brivanor\mod_temp\MiniSlots1.2.5.zip"
    ''' <summary>
    ''' Compared with field 0 of the about text. Any other value there triggers the
    ''' updated-installer prompt.
    ''' </summary>
    Dim version As String = "v1"
    Dim msgboxname As String = modIs + " Mod Installed"
    Dim minecraftversion As String = " for Minecraft 1.2.5"
    Dim backupname As String = "Before Installing " + modIs
    '-----------------------------END---------------------------------------------------------------------------------

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' With no install running the form simply closes. Otherwise the user picks between
        ' aborting the close and closing anyway.
        If threadwork Then
            Dim Result As MsgBoxResult = MsgBox("Please wait until installation finishes.", vbOKCancel)

            ' Clearing threadwork first means the nested Close re-enters this handler and is no
            ' longer cancelled. The worker thread itself is not stopped.
            If Result = vbCancel Then
                threadwork = False
                Me.Close()
            ElseIf Result = vbOK Then
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Startup begins two jobs in parallel. The background worker fetches the about text, while a
    ''' separate thread removes temp folders left over from an earlier run.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ar1.Text = "Backing Up Minecraft.."
        ar1.ShowPercent = False
        ' A missing jar means there is nothing to patch. The user is told to start the game once
        ' so the jar is created.
        If Not My.Computer.FileSystem.FileExists(jarPath) Then
            MsgBox("Minecraft.jar file could not be found! Please run minecraft, log in and then use the installer.")
            Me.Close()
        End If
        If BackgroundWorker1.IsBusy <> True Then
            ' Start the asynchronous operation.
            BackgroundWorker1.RunWorkerAsync()
        End If

        Dim thread As New System.Threading.Thread(AddressOf tempclear)
        thread.Start()


    End Sub
    ''' <summary>
    ''' The zip library is written out from embedded resources before InstallMod runs. This lets
    ''' FastZip load when backup or Installer first uses it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Not My.Computer.FileSystem.FileExists(Environment.CurrentDirectory + "\ICSharpCode.SharpZipLib.dll") Then
            ResourcesExtract.SaveToDisk("ICSharpCode.SharpZipLib.dll", Environment.CurrentDirectory + "\ICSharpCode.SharpZipLib.dll")
            Refresh()
        End If
        InstallMod()


    End Sub

    ''' <summary>
    ''' With a backup, the backup thread hands over to callInstaller when it finishes. Without one,
    ''' callInstaller starts the install right away, so both paths end in Installer.
    ''' </summary>
    Private Sub InstallMod()


        Try

            Dim Result As MsgBoxResult = MsgBox("Backup Minecraft before installing?", vbYesNo)

            If Result = vbYes Then
                ar1.ShowPercent = False
                ar1.Visible = True
                ar1.Text = "Backing Up Minecraft.."
                threadwork = True
                Dim thread As New System.Threading.Thread(AddressOf backup)
                thread.Start()

            ElseIf Result = vbNo Then
                ar1.Visible = True
                ar1.Text = "Installing Mod.."
                callInstaller()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs Installer on a new thread so the form stays responsive. Progress bar updates from that
    ''' thread go through Invoke.
    ''' </summary>
    Sub callInstaller()
        Try
            threadwork = True
            ar1.Visible = True
            ar1.ShowPercent = True
            Dim thread As New System.Threading.Thread(AddressOf Installer)
            thread.Start()


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on its own thread. The SyncLock on a string literal keeps two backups from running at
    ''' once, but it is separate from the lock Installer takes.
    ''' </summary>
    Sub backup()
        SyncLock "runner"
            Try

                MsgBox("Depending on how many world saves you have and how big they are the backup might take a while. Please be Patient")


                If Not System.IO.Directory.Exists("C:\Minecraft_Backup\") Then
                    System.IO.Directory.CreateDirectory("C:\Minecraft_Backup\")
                End If

                Invoke(Sub() ar1.Text = "packing backup files")
                ' The zip name joins date and time. The "Hmm" time format gives 24-hour time
                ' without a leading zero, so 9:05 becomes "905" and 14:30 becomes "1430".
                Dim myDate As String = Format(Now, "dd-MM-yyyy")
                Dim myTime As String = Format(Now, "Hmm")
                Dim zippedFolderName As String = myDate + "@" + myTime
                Dim zipname As String


                Invoke(Sub() ar1.Text = "removing tga files")
                ' Screenshots in .tga format are deleted before zipping, so they are never part of
                ' a backup. Dir returns an empty string when nothing matches.
                If Dir(appdata & "\.minecraft\screenshots\*.tga") <> "" Then
                    Kill(appdata & "\.minecraft\screenshots\*.tga")
                End If
                zipname = "C:\Minecraft_Backup\" & zippedFolderName & " (" & backupname & ").zip"
                Invoke(Sub() ar1.Text = "compressing backup files")
                Dim fz As New ICSharpCode.SharpZipLib.Zip.FastZip
                ' Zips the whole game folder recursively with an empty filter. Entry paths are
                ' relative to that folder, which lets Button2 extract the zip straight back into
                ' it.
                fz.CreateZip(zipname, minecraft1Path, True, "")

                MsgBox("A backup of your Minecraft has been created." & vbNewLine & vbNewLine & "It can be found by going to C:\Minecraft_Backup")
                ' Installing starts only after a successful backup. Invoke moves the call to the
                ' UI thread, because callInstaller changes controls.
                Invoke(Sub() callInstaller())
            Catch ex As Exception
                ' A failed backup stops everything, so no install follows. threadwork is reset so
                ' the form can close freely.
                MsgBox("Cannot create the backup!" + vbNewLine + ex.Message)
                Invoke(Sub()
                           ar1.Visible = False
                           threadwork = False
                       End Sub)
            End Try
        End SyncLock

    End Sub
    ''' <summary>
    ''' Runs on a worker thread. It reads the two checkboxes, fetches the mod zip if it is not
    ''' cached, and patches the jar from the unpacked mod folders. The rebuilt jar replaces the live
    ''' one, and temp folders are cleaned afterwards.
    ''' </summary>
    Sub Installer()
        SyncLock "runner2"
            Try

                Invoke(Sub()
                           ar1.Value = 2
                           ar1.Text = "clearing check"
                       End Sub)

                ' When the box is checked, the folder is wiped and recreated empty; when it does
                ' not exist yet, it is only created. The config check below follows the same rule.
                If (Me.emptymodschck.Checked) Then
                    If Not (My.Computer.FileSystem.DirectoryExists(mods1Path)) Then
                        My.Computer.FileSystem.CreateDirectory(mods1Path)
                    Else
                        My.Computer.FileSystem.DeleteDirectory(mods1Path, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        My.Computer.FileSystem.CreateDirectory(mods1Path)
                    End If
                End If
                If (Me.emptyconfigchck.Checked) Then
                    If Not (My.Computer.FileSystem.DirectoryExists(configPath)) Then
                        My.Computer.FileSystem.CreateDirectory(configPath)
                    Else
                        My.Computer.FileSystem.DeleteDirectory(configPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        My.Computer.FileSystem.CreateDirectory(configPath)
                    End If
                End If

                Invoke(Sub()
                           ar1.Value = 6
                           ar1.Text = "loading package"
                       End Sub)
                'download file
                Try

                    If Not (My.Computer.FileSystem.FileExists(modtemp)) Then
                        ' Download arguments: no credentials, a progress dialog shown, a 2000 ms
                        ' timeout, and overwrite of any partial file. The cached zip is reused on
                        ' later runs until Timer1_Tick deletes it.
                        My.Computer.Network.DownloadFile(mod_download, modtemp, Nothing, Nothing, True, 2000, True)

                    End If

                Catch ex As Exception
                    MsgBox("Cannot download mod files! Check your internet connection." + vbNewLine + ex.Message)
                    threadwork = False
                    Invoke(Sub() ar1.Visible = False)
                    ' On a download failure, the temp folders are cleared on another thread and
                    ' the install returns before touching the jar.
                    Dim cleanupThread As New System.Threading.Thread(AddressOf tempclear)
                    cleanupThread.Start()
                    Return
                End Try
                Invoke(Sub()
                           ar1.Value = 10
                           ar1.Text = "extracting resources"
                       End Sub)
                If (My.Computer.FileSystem.FileExists(jarPath)) Then
                    Dim fz As New ICSharpCode.SharpZipLib.Zip.FastZip
                    ' Extracts the live jar into savePath with an empty filter. Any files left
                    ' from a previous unpack are merged with the new ones.
                    fz.ExtractZip(jarPath, savePath, "")
                Else
                    Return
                End If
                Invoke(Sub()
                           ar1.Value = 15
                           ar1.Text = "check META-INF"
                       End Sub)
                If (My.Computer.FileSystem.DirectoryExists(Metainf)) Then
                    My.Computer.FileSystem.DeleteDirectory(Metainf, FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If

                Invoke(Sub()
                           ar1.Value = 22
                           ar1.Text = "adding resources"
                       End Sub)
                'extract mod files
                If (My.Computer.FileSystem.FileExists(modtemp)) Then
                    Dim fz As New ICSharpCode.SharpZipLib.Zip.FastZip
                    ' The mod zip is expected to hold top-level class, mods, resources and
                    ' minecraft folders. Any of them that is missing is simply skipped below.
                    fz.ExtractZip(modtemp, modPath, "")
                End If
                'add class files
                If (My.Computer.FileSystem.DirectoryExists(classPath)) Then

                    Dim dir As New DirectoryInfo(classPath)

                    ' Files are copied with overwrite and subfolders are merged recursively. A mod
                    ' class therefore replaces the game class of the same relative name.
                    For Each item In dir.GetFileSystemInfos
                        Dim tempFilePath As String = Path.Combine(class1Path, item.Name)
                        If TypeOf item Is FileInfo Then
                            File.Copy(item.FullName, tempFilePath, True)
                        Else
                            My.Computer.FileSystem.CopyDirectory(item.FullName, tempFilePath, True)
                        End If

                    Next
                End If
                Invoke(Sub()
                           ar1.Value = 29
                           ar1.Text = "adding class files"
                       End Sub)
                ' The mods folder is created if it is missing, so copies into it can succeed even
                ' when the empty-mods box was not checked.
                If Not (My.Computer.FileSystem.DirectoryExists(mods1Path)) Then
                    My.Computer.FileSystem.CreateDirectory(mods1Path)

                End If
                Invoke(Sub() ar1.Value = 33)
                If (My.Computer.FileSystem.DirectoryExists(modsPath)) Then

                    Dim dir As New DirectoryInfo(modsPath)

                    For Each item In dir.GetFileSystemInfos
                        Dim tempFilePath As String = Path.Combine(mods1Path, item.Name)
                        If TypeOf item Is FileInfo Then
                            File.Copy(item.FullName, tempFilePath, True)
                        Else
                            My.Computer.FileSystem.CopyDirectory(item.FullName, tempFilePath, True)
                        End If

                    Next
                End If
                Invoke(Sub()
                           ar1.Value = 37
                           ar1.Text = "adding resources"
                       End Sub)
                'adding resources
                If (My.Computer.FileSystem.DirectoryExists(resPath)) Then
                    Dim dirR As New DirectoryInfo(resPath)
                    Invoke(Sub() ar1.Value = 39)
                    ' Copying into res1Path does not create that folder first, unlike the mods
                    ' destination above.
                    For Each item In dirR.GetFileSystemInfos
                        Dim tempFilePath As String = Path.Combine(res1Path, item.Name)
                        If TypeOf item Is FileInfo Then
                            File.Copy(item.FullName, tempFilePath, True)
                        Else
                            My.Computer.FileSystem.CopyDirectory(item.FullName, tempFilePath, True)
                        End If

                    Next
                End If
                Invoke(Sub()
                           ar1.Value = 45
                           ar1.Text = "doing more stuff"
                       End Sub)
                'adding resources
                If (My.Computer.FileSystem.DirectoryExists(minecraftPath)) Then
                    Dim dirMinecraft As New DirectoryInfo(minecraftPath)
                    Invoke(Sub() ar1.Value = 50)
                    ' Everything in the mod's minecraft folder lands at the root of the game
                    ' folder. This lets a mod ship files for any location not covered by the other
                    ' three folders.
                    For Each item In dirMinecraft.GetFileSystemInfos
                        Dim tempFilePath As String = Path.Combine(minecraft1Path, item.Name)
                        If TypeOf item Is FileInfo Then
                            File.Copy(item.FullName, tempFilePath, True)
                        Else
                            My.Computer.FileSystem.CopyDirectory(item.FullName, tempFilePath, True)
                        End If

                    Next
                End If
                Invoke(Sub()
                           ar1.Value = 56
                           ar1.Text = "adding resources.."
                       End Sub)
                Invoke(Sub() ar1.Value = 60)
                'zip back up

                Dim fz2 As New ICSharpCode.SharpZipLib.Zip.FastZip
                ' Rebuilds the jar from the unpacked and patched folder, recursively and with an
                ' empty filter. It is written to a temp path first, and the live jar is only
                ' replaced by the copy on the next steps.
                fz2.CreateZip(jarNewPath, savePath, True, "")
                Invoke(Sub()
                           ar1.Value = 69
                           ar1.Text = "finishing.."
                       End Sub)

                Invoke(Sub() ar1.Value = 72)
                My.Computer.FileSystem.CopyFile(jarNewPath, jarPath, True)
                Invoke(Sub()
                           ar1.Value = 78
                           ar1.Text = "almost done.."
                       End Sub)
                Invoke(Sub()
                           ar1.Value = 89
                           ar1.Text = "removing temp files"
                       End Sub)

                ' Cleanup runs on its own thread while the completion message is shown. It never
                ' deletes modtemp, so the downloaded zip stays cached.
                Dim tempclearThread As New System.Threading.Thread(AddressOf tempclear)
                tempclearThread.Start()
                Invoke(Sub() ar1.Value = 94)
                Invoke(Sub()
                           ar1.Value = 100
                           ar1.Text = "installed"
                       End Sub)
                MsgBox(msgboxname)
                Invoke(Sub()
                           ar1.Text = " "
                           ar1.Visible = False
                           threadwork = False
                       End Sub)

            Catch ex As Exception
                MsgBox(modIs + " Mod could not be installed!" + vbNewLine + ex.Message)
                Invoke(Sub()
                           ar1.Visible = False
                           threadwork = False
                       End Sub)
            End Try
        End SyncLock
    End Sub
    Private Sub tempclear()

        If (My.Computer.FileSystem.DirectoryExists(savePath)) Then
            My.Computer.FileSystem.DeleteDirectory(savePath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
        If (My.Computer.FileSystem.DirectoryExists(modPath)) Then
            My.Computer.FileSystem.DeleteDirectory(modPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
        If (My.Computer.FileSystem.FileExists(jarNewPath)) Then
            My.Computer.FileSystem.DeleteFile(jarNewPath)
        End If


    End Sub
    ''' <summary>
    ''' Restoring empties only the mods folder, then extracts the chosen backup over the game
    ''' folder. Files absent from the backup elsewhere in the game folder are left in place.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'restore
        Try

            Dim Result As MsgBoxResult = MsgBox("Are you sure you wish to restore to earlier backup?", vbYesNo)

            If Result = vbYes Then
                ' TextBox1 is filled by Button4's file picker. An empty box means no backup has
                ' been chosen.
                If TextBox1.Text = "" Then
                    MsgBox("Please select a backup before trying to restore.")
                    Return
                End If
                'Delete old minecraft files
                If (My.Computer.FileSystem.DirectoryExists(mods1Path)) Then
                    My.Computer.FileSystem.DeleteDirectory(mods1Path, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    My.Computer.FileSystem.CreateDirectory(mods1Path)
                End If
                ' Refresh repaints the label at once, because the extraction below runs on the UI
                ' thread and blocks painting until it ends.
                Label3.Text = "Please Wait... Restoring"
                Label3.Refresh()
                Dim fz As New ICSharpCode.SharpZipLib.Zip.FastZip
                fz.ExtractZip(TextBox1.Text, minecraft1Path, "")
                Beep()
                MsgBox("Your backup has been restored.")
                TextBox1.Text = ""
                Label3.Text = ""


            ElseIf Result = vbNo Then
                MsgBox("Restore Aborted.")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TabPage2_Enter(sender As Object, e As EventArgs) Handles TabPage2.Enter
        ' The label shows the backup folder only once that folder exists. Clicking it then opens
        ' the folder through the shell.
        If (My.Computer.FileSystem.DirectoryExists(minecraftBackup)) Then
            Label5.Text = minecraftBackup
        End If
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        If (My.Computer.FileSystem.DirectoryExists(minecraftBackup)) Then
            System.Diagnostics.Process.Start(minecraftBackup)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Opens the mod's page with the shell's default handler for the address.
        System.Diagnostics.Process.Start(webpage)
    End Sub

    ''' <summary>
    ''' Fetches the about text on the worker thread. ReportProgress passes it to ProgressChanged on
    ''' the UI thread, and the actual parsing waits for Timer1_Tick.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' No need to check the event as it's loading a single static data


            Dim client As New WebClient

            Dim aboutversion As String
            aboutversion = client.DownloadString(aboutdownload)

            BackgroundWorker1.ReportProgress(100, aboutversion)
            BackgroundWorker1.CancelAsync()
        Catch ex As Exception
            ' Without the about text, the label shows no mod version. Install is allowed only when
            ' a cached zip of at least 2 bytes exists; otherwise the bar shows that a connection
            ' is needed.
            Invoke(Sub()
                       Timer1.Enabled = False
                       Label4.Text = (modIs) + " " + minecraftversion
                   End Sub)
            If My.Computer.FileSystem.FileExists(modtemp) Then
                Dim fil As System.IO.FileInfo
                fil = My.Computer.FileSystem.GetFileInfo(modtemp)
                If fil.Length >= 2 Then

                    Invoke(Sub() Button1.Enabled = True)

                End If

            Else
                Invoke(Sub()
                           ar1.Visible = True
                           ar1.Text = "internet conn. needed for mod download"
                       End Sub)

            End If

            BackgroundWorker1.CancelAsync()
        End Try
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Storing the text and enabling the timer hands parsing to Timer1_Tick. The timer disables
        ' itself on its first tick.
        version_info = e.UserState.ToString().Trim()

        Timer1.Enabled = True
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim fd As OpenFileDialog = New OpenFileDialog()

        fd.InitialDirectory = "C:\Minecraft_Backup\"

        fd.Filter = "Zip Files|*.zip"

        fd.FilterIndex = 1

        fd.RestoreDirectory = True

        If fd.ShowDialog() = DialogResult.OK Then

            TextBox1.Text = fd.FileName

        End If
    End Sub

    Private Sub emptymodschck_CheckedChanged(sender As Object, e As EventArgs) Handles emptymodschck.CheckedChanged
        If (Me.emptymodschck.Checked) Then
            MsgBox("Checking this box will delete all files in the mods folder!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub emptyconfigchck_CheckedChanged(sender As Object, e As EventArgs) Handles emptyconfigchck.CheckedChanged
        If (Me.emptyconfigchck.Checked) Then
            MsgBox("Checking this box will delete all files in the config folder!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim Result As MsgBoxResult
        Try


            If version_info >= "" Then

                Timer1.Enabled = False
                ' Splitting with a null separator array splits on whitespace and drops empty
                ' entries. For example, "v2 <page> 3" gives the parts "v2", the page and "3".
                versionParts = version_info.Split(CType(Nothing, String()), StringSplitOptions.RemoveEmptyEntries)
                ' Three parts are needed. A shorter text throws here and is swallowed by the outer
                ' Catch, so the label and Button1 are left unchanged.
                modVersion_new = versionParts(2).Trim()
                Label4.Text = modIs & " " & modVersion_new & minecraftversion
                If My.Computer.FileSystem.FileExists(modtemp) Then
                    ' A cached zip of 120 bytes or fewer is deleted, so Installer downloads it
                    ' again.
                    If My.Computer.FileSystem.GetFileInfo(modtemp).Length <= 120 Then
                        My.Computer.FileSystem.DeleteFile(modtemp)
                    End If
                End If
                Button1.Enabled = True
                ' Creates the cache folder so the version file can be written even before any
                ' download.
                My.Computer.FileSystem.CreateDirectory(Path.GetDirectoryName(modtemp))
                If Not (My.Computer.FileSystem.FileExists(modtemp & ".txt")) Then
                    My.Computer.FileSystem.WriteAllText(modtemp & ".txt", modVersion_new, False)
                ElseIf My.Computer.FileSystem.FileExists(modtemp & ".txt") Then
                    modVersion_Installed = My.Computer.FileSystem.ReadAllText(modtemp & ".txt")

                    ' When the recorded version differs from the new one, the cached zip is
                    ' deleted and the record updated. The next install then downloads the newer
                    ' zip; for example, record "2" against new "3" deletes it.
                    If modVersion_Installed = modVersion_new Then

                    Else
                        If My.Computer.FileSystem.FileExists(modtemp) Then
                            My.Computer.FileSystem.DeleteFile(modtemp)
                        End If
                        My.Computer.FileSystem.WriteAllText(modtemp & ".txt", modVersion_new, False)

                    End If

                End If


                If versionParts(0) = "" Then
                    Exit Sub
                End If

                '---versionParts(0) is version number

                If versionParts(0) = version Then

                    Exit Sub


                End If


                Result = MsgBox("There is an updated installer version for this mod!" & vbNewLine & "Would you like to visit installer page for download?", MsgBoxStyle.YesNo)

                If Result = vbYes Then

                    '---versionParts(1) is the URL

                    Try

                        Dim pageUrl As String = versionParts(1).Trim()
                        If pageUrl.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse pageUrl.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                            System.Diagnostics.Process.Start(pageUrl)
                        End If

                    Catch ex As Exception

                    End Try
                    ' Accepting the update prompt also removes the cached zip. A later install
                    ' with this installer then downloads it again.
                    My.Computer.FileSystem.DeleteFile(modtemp)
                End If


            End If

        Catch ex As Exception
        End Try

    End Sub
End Class
