Imports System.IO

<TestFixture>
Partial Public Class Form1Tests

    <Test>
    Public Sub Start_OpensWithItsThreeTabs()
        ' Only the window and its tabs are checked, so there is no wait for the version check.
        Start(waitForCheck:=False)
        WaitFor(Function() Form.Visible)
        Assert.AreEqual("MiniSlots Mod Installer", Form.Text)
        CollectionAssert.AreEqual({"Install", "Restore", "Options"}, Form.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
    End Sub

    <Test>
    Public Sub Start_WithoutMinecraftJar_SaysSoAndCloses()
        ' With the jar gone the program shows one message and closes, so the reply is registered
        ' before Start and the wait accepts a disposed or hidden form.
        File.Delete(Minecraft & "bin/minecraft.jar")
        Reply("could not be found", "OK")
        Start(waitForCheck:=False)
        WaitFor(Function() Form.IsDisposed OrElse Not Form.Visible)
        ' Single also shows that no other dialog appeared.
        StringAssert.StartsWith("Minecraft.jar file could not be found!", Messages.Single())
    End Sub

    <Test>
    Public Sub VersionCheck_ShowsModVersionAndKeepsIt()
        Start()
        ' Selecting the Options tab; the test then waits for the version text that the check
        ' writes next to the cached zip.
        Form.TabControl1.SelectedTab = Form.options
        WaitFor(Function() File.Exists(ModTemp & ".txt"))
        Assert.AreEqual("MiniSlots 1.2.5 for Minecraft 1.2.5", Form.Label4.Text)
        ' The kept version text is exactly the mod version from the served file.
        Assert.AreEqual("1.2.5", File.ReadAllText(ModTemp & ".txt"))
    End Sub

    ''' <summary>
    ''' The two cases show a cached zip dropped both when it is 120 bytes or smaller though its
    ''' recorded version matches, and when it is larger but recorded for 1.2.4.
    ''' </summary>
    <TestCase(120, "1.2.5", TestName:="VersionCheck_DropsCachedZipOf120BytesOrLess")>
    <TestCase(121, "1.2.4", TestName:="VersionCheck_DropsCachedZipOfAnOldVersion")>
    Public Sub VersionCheck_DropsCachedZip(size As Integer, keptVersion As String)
        Directory.CreateDirectory(Path.GetDirectoryName(ModTemp))
        ' VB array bounds are inclusive, so Byte(size - 1) holds exactly size zero bytes, e.g.
        ' 120.
        File.WriteAllBytes(ModTemp, New Byte(size - 1) {})
        File.WriteAllText(ModTemp & ".txt", keptVersion)
        Start()
        WaitFor(Function() Not File.Exists(ModTemp))
        ' After the drop, the recorded version is rewritten to the served one.
        Assert.AreEqual("1.2.5", File.ReadAllText(ModTemp & ".txt"))
    End Sub

    <TestCase(True, TestName:="VersionCheck_Offline_EnablesInstallWithCachedZip")>
    <TestCase(False, TestName:="VersionCheck_Offline_SaysInternetIsNeededWithoutCachedZip")>
    Public Sub VersionCheck_Offline(cached As Boolean)
        ' Removing the served version file makes the check fail as it does without a connection.
        File.Delete(Folder & "/www/MiniSlots1.2.5.txt")
        If cached Then
            Directory.CreateDirectory(Path.GetDirectoryName(ModTemp))
            File.Copy(Folder & "/www/MiniSlots1.2.5.zip", ModTemp)
        End If
        ' Without a cached zip, Button1 never becomes enabled, so only the cached case waits for
        ' it.
        Start(waitForCheck:=cached)
        WaitFor(Function() Form.Label4.Text <> "Checking Version Info...")
        ' The version part is empty when the check fails, which leaves two spaces.
        Assert.AreEqual("MiniSlots  for Minecraft 1.2.5", Form.Label4.Text)
        If Not cached Then
            WaitFor(Function() Form.ar1.Visible)
            Assert.AreEqual("internet conn. needed for mod download", Form.ar1.Text)
            Assert.IsFalse(Form.Button1.Enabled)
        End If
    End Sub

    <Test>
    Public Sub InstallerUpdate_OfferedAndDropsCachedZip()
        ' The served version text is replaced so the check sees a different installer version and
        ' a page on the local server.
        File.WriteAllText(Folder & "/www/MiniSlots1.2.5.txt", $"v2 http://127.0.0.1:{Port}/page 1.2.5")
        Directory.CreateDirectory(Path.GetDirectoryName(ModTemp))
        File.Copy(Folder & "/www/MiniSlots1.2.5.zip", ModTemp)
        Reply("There is an updated installer version", "Yes")
        Start()
        WaitFor(Function() Not File.Exists(ModTemp))
        StringAssert.StartsWith("There is an updated installer version for this mod!", Messages.Single())
    End Sub

    <Test>
    Public Sub InstallMod_AnsweredNo_PatchesJarAndCopiesModFiles()
        ' Deleting the library checks that installing writes it back.
        File.Delete(Folder & "/ICSharpCode.SharpZipLib.dll")
        Reply("Backup Minecraft before installing?", "No")
        Reply("MiniSlots Mod Installed", "OK")
        Start()
        Form.Button1.PerformClick()
        WaitForInstalled()
        FileAssert.Exists(Folder & "/ICSharpCode.SharpZipLib.dll")
        FileAssert.Exists(ModTemp)
        Dim jar As List(Of String) = Entries(Minecraft & "bin/minecraft.jar")
        CollectionAssert.Contains(jar, "MiniSlots.class")
        CollectionAssert.Contains(jar, "net/minecraft/Minecraft.class")
        ' The patched jar must carry no META-INF entries.
        Assert.IsFalse(jar.Any(Function(entry) entry.StartsWith("META-INF")))
        FileAssert.Exists(Minecraft & "mods/MiniSlots.txt")
        FileAssert.Exists(Minecraft & "resources/MiniSlots/slot.txt")
        FileAssert.Exists(Minecraft & "config/MiniSlots.cfg")
        ' The temporary unpack folder must be gone after a successful install.
        DirectoryAssert.DoesNotExist(Minecraft & "bin/backups/temp/Minecraft_jar")
    End Sub

    ' A cached mod zip that is no zip fails the unpack; a dangling link in .minecraft fails the backup first.
    <TestCase("No", "MiniSlots Mod could not be installed!", TestName:="InstallMod_FailingUnpack_SaysSoAndStops")>
    <TestCase("Yes", "Cannot create the backup!", TestName:="InstallMod_FailingBackup_SaysSoAndStops")>
    Public Sub InstallMod_Failing(backup As String, message As String)
        Directory.CreateDirectory(Path.GetDirectoryName(ModTemp))
        ' At 200 zero bytes the file is over 120 bytes but is no zip.
        File.WriteAllBytes(ModTemp, New Byte(199) {})
        Shell("ln -s nowhere appdata/.minecraft/options.txt")
        Reply("Backup Minecraft before installing?", backup)
        Reply("Depending on how many world saves", "OK")
        Reply(message, "OK")
        ' Cancel would keep the form open if closing still found the install running; the last
        ' assert checks that this prompt never showed.
        Reply("Please wait until installation finishes.", "Cancel")
        Start()
        Form.Button1.PerformClick()
        ' Waiting for ar1 to hide as well means the install has ended before the jar is read and
        ' the form closed.
        WaitFor(Function() Messages.Any(Function(m) m.StartsWith(message)) AndAlso Not Form.ar1.Visible)
        CollectionAssert.DoesNotContain(Entries(Minecraft & "bin/minecraft.jar"), "MiniSlots.class")
        Form.Close()
        CollectionAssert.DoesNotContain(Messages, "Please wait until installation finishes.")
    End Sub

    <Test>
    Public Sub InstallMod_AnsweredYes_BacksUpMinecraftFirst()
        Reply("Backup Minecraft before installing?", "Yes")
        Reply("Depending on how many world saves", "OK")
        Reply("A backup of your Minecraft has been created.", "OK")
        Reply("MiniSlots Mod Installed", "OK")
        Start()
        Form.Button1.PerformClick()
        WaitForInstalled()
        Dim backup As String = Directory.GetFiles(Folder & "/C:/Minecraft_Backup").Single()
        StringAssert.IsMatch("^\d\d-\d\d-\d{4}@\d{3,4} \(Before Installing MiniSlots\)\.zip$", Path.GetFileName(backup))
        CollectionAssert.AreEqual({"bin/minecraft.jar"}, Entries(backup))
        ' Index 3 puts the installed notice fourth, after the backup question, the saves warning
        ' and the backup-created notice.
        Assert.AreEqual(3, Messages.IndexOf("MiniSlots Mod Installed"))
        CollectionAssert.Contains(Entries(Minecraft & "bin/minecraft.jar"), "MiniSlots.class")
    End Sub

    <Test>
    Public Sub SelectBackup_FillsTextBoxWithChosenZip()
        Dim backup As String = Folder & "/C:/Minecraft_Backup/old.zip"
        File.Copy(Folder & "/www/MiniSlots1.2.5.zip", backup)
        ' The fragment matches the open-file dialog's title; the path is typed into its File name
        ' box before Open is clicked.
        Reply("Open", "Open", backup)
        Start()
        Form.TabControl1.SelectedTab = Form.TabPage2
        Form.Button4.PerformClick()
        ' The dialog is modal, but the answerer timer still fires inside its loop, so the box
        ' holds the path once PerformClick returns.
        Assert.AreEqual(backup, Form.TextBox1.Text)
    End Sub

    <Test>
    Public Sub Restore_UnpacksChosenBackupAndEmptiesMods()
        Directory.CreateDirectory(Folder & "/old/saves/world")
        File.WriteAllText(Folder & "/old/saves/world/level.dat", "world")
        ' FastZip with recurse on and an empty filter zips old/, so entries start at saves/.
        Call New ICSharpCode.SharpZipLib.Zip.FastZip().CreateZip(Folder & "/backup.zip", Folder & "/old", True, "")
        Directory.CreateDirectory(Minecraft & "mods")
        File.WriteAllText(Minecraft & "mods/other.jar", "other")
        Reply("Are you sure you wish to restore", "Yes")
        Reply("Your backup has been restored.", "OK")
        Start()
        Form.TabControl1.SelectedTab = Form.TabPage2
        Form.TextBox1.Text = Folder & "/backup.zip"
        Form.Button2.PerformClick()
        ' Restore unpacks straight into .minecraft, empties mods, clears the text box and shows
        ' only the confirm and done dialogs.
        Assert.AreEqual("world", File.ReadAllText(Minecraft & "saves/world/level.dat"))
        CollectionAssert.IsEmpty(Directory.GetFileSystemEntries(Minecraft & "mods"))
        Assert.AreEqual("", Form.TextBox1.Text)
        CollectionAssert.AreEqual({"Are you sure you wish to restore to earlier backup?", "Your backup has been restored."}, Messages)
    End Sub

    <Test>
    Public Sub Restore_WithoutBackupOrAnsweredNo_Refuses()
        Directory.CreateDirectory(Minecraft & "mods")
        File.WriteAllText(Minecraft & "mods/other.jar", "other")
        Reply("Are you sure you wish to restore", "Yes")
        Reply("Please select a backup", "OK")
        Start()
        Form.TabControl1.SelectedTab = Form.TabPage2
        Form.Button2.PerformClick()
        ' With an empty text box the click ends at this message, and the Yes reply stays unused.
        Assert.AreEqual("Please select a backup before trying to restore.", Messages.Last())
        FileAssert.Exists(Minecraft & "mods/other.jar")
        ' A Reply with the same fragment overwrites the answer, so this No replaces the earlier
        ' Yes.
        Reply("Are you sure you wish to restore", "No")
        Reply("Restore Aborted.", "OK")
        ' A path that does not exist still reaches the confirmation, where No aborts.
        Form.TextBox1.Text = Folder & "/none.zip"
        Form.Button2.PerformClick()
        Assert.AreEqual("Restore Aborted.", Messages.Last())
    End Sub

    <Test>
    Public Sub RestoreTab_ShowsBackupFolderOnceItExists()
        ' On Linux, C:\Minecraft_Backup is one file name in the working folder; bash turns the
        ' doubled backslash into one, so this removes that entry.
        Shell("rm C:\\Minecraft_Backup")
        Start()
        Form.TabControl1.SelectedTab = Form.TabPage2
        ' Label5 shows this note while the backup folder is absent.
        Assert.AreEqual("Backup is created before a mod is installed.", Form.Label5.Text)
        Form.TabControl1.SelectedTab = Form.TabPage1
        ' Relinks the name to the C:/Minecraft_Backup folder; switching tabs away and back makes
        ' the label read it again.
        Shell("ln -s C:/Minecraft_Backup C:\\Minecraft_Backup")
        Form.TabControl1.SelectedTab = Form.TabPage2
        Assert.AreEqual("C:\Minecraft_Backup", Form.Label5.Text)
    End Sub

    <Test>
    Public Sub Options_WarnAndInstallEmptiesModsAndConfig()
        Directory.CreateDirectory(Minecraft & "mods")
        Directory.CreateDirectory(Minecraft & "config")
        File.WriteAllText(Minecraft & "mods/other.jar", "other")
        File.WriteAllText(Minecraft & "config/other.cfg", "other")
        Reply("delete all files in the", "OK")
        Reply("Backup Minecraft before installing?", "No")
        Reply("MiniSlots Mod Installed", "OK")
        Start()
        Form.emptymodschck.Checked = True
        Form.emptyconfigchck.Checked = True
        ' Each box's warning shows as soon as it is checked, in order.
        CollectionAssert.AreEqual({"Checking this box will delete all files in the mods folder!", "Checking this box will delete all files in the config folder!"}, Messages)
        Form.Button1.PerformClick()
        WaitForInstalled()
        FileAssert.DoesNotExist(Minecraft & "mods/other.jar")
        FileAssert.DoesNotExist(Minecraft & "config/other.cfg")
    End Sub

    <Test>
    Public Sub Closing_WhileInstalling_AsksToWaitAndStaysOpen()
        Reply("Backup Minecraft before installing?", "No")
        Reply("Please wait until installation finishes.", "OK")
        Reply("MiniSlots Mod Installed", "OK")
        Start()
        ' Holding the installer's lock keeps the install going, as a long one does.
        Threading.Monitor.Enter("runner2")
        ' The "runner2" literal is interned, so it is the same object as any other "runner2"
        ' literal; while it is held, the install started here cannot finish, and the Close below
        ' finds it running.
        Form.Button1.PerformClick()
        Form.Close()
        Threading.Monitor.Exit("runner2")
        ' Answering the prompt with OK leaves the form open; releasing the lock lets the install
        ' end and its notice be answered.
        Assert.IsTrue(Form.Visible)
        CollectionAssert.Contains(Messages, "Please wait until installation finishes.")
        WaitForInstalled()
    End Sub
End Class
