Imports System.Reflection

' Starts Form1 as the program does, in a folder of stand-ins that stubs/layout.sh lays out afresh for each
' test: the folder is the working folder (drive C:'s stand-in is there), its appdata/ is %APPDATA% and its
' www/ is served on the port of the tests' "downloads" setting. Answers the program's dialogs as a user does.
Partial Public Class Form1Tests
    Shared ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "MiniSlotsModInstaller.Tests")
    Shared ReadOnly Minecraft As String = Folder & "/appdata/.minecraft/"
    Shared ReadOnly ModTemp As String = Folder & "/appdata/brivanor/mod_temp/MiniSlots1.2.5.zip"
    Shared ReadOnly Port As Integer = New Uri(Configuration.ConfigurationManager.AppSettings("downloads")).Port
    Shared server As Process
    Private Form As MiniSlots_Mod_Installer.Form1
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Keyed by text fragment; a later Reply with the same fragment replaces the earlier answer.
    ''' </summary>
    Private ReadOnly replies As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Answered dialogs, so each is clicked once; a dialog with no matching reply stays out and is
    ''' checked again on later ticks.
    ''' </summary>
    Private ReadOnly seen As New HashSet(Of Form)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread only while messages are pumped, by WaitFor or by a
    ''' modal dialog's own loop, which lets it answer dialogs that block the test.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 100}

    <OneTimeSetUp>
    Public Sub StartServer()
        IO.Directory.CreateDirectory(Folder & "/www")
        Environment.CurrentDirectory = Folder
        ' appdata/ stands for %APPDATA%, which Mono takes from XDG_CONFIG_HOME.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder & "/appdata")
        ' The server's request log goes to the redirected standard error, and the one-second sleep
        ' gives the server time to bind.
        server = Process.Start(New ProcessStartInfo("python3", $"-m http.server {Port} --bind 127.0.0.1 --directory www") With {.UseShellExecute = False, .RedirectStandardError = True})
        Threading.Thread.Sleep(1000)
    End Sub

    <OneTimeTearDown>
    Public Sub StopServer()
        server.Kill()
    End Sub

    <SetUp>
    Public Sub LayOut()
        Dim stubs As String = IO.Path.GetFullPath(TestContext.CurrentContext.TestDirectory & "/../../../../stubs")
        ' Runs before every test, so each one starts from the same files.
        Shell($"""{stubs}/layout.sh"" ""{Folder}"" {Port}")
        Messages.Clear()
        replies.Clear()
        seen.Clear()
        answerer.Start()
    End Sub

    <TearDown>
    Public Sub CloseForms()
        answerer.Stop()
        ' ToList takes a copy, since disposing removes forms from OpenForms.
        For Each open In Application.OpenForms.Cast(Of Form)().ToList()
            open.Dispose()
        Next
    End Sub

    ' Runs a shell command in the tests' folder.
    Private Shared Sub Shell(command As String)
        ' The command is wrapped in single quotes, so it must not contain one.
        Process.Start(New ProcessStartInfo("bash", "-c '" & command & "'") With {.UseShellExecute = False}).WaitForExit()
    End Sub

    Private Sub Start(Optional waitForCheck As Boolean = True)
        Form = New MiniSlots_Mod_Installer.Form1
        Form.Show()
        ' Button1 becoming enabled marks the version check as finished.
        If waitForCheck Then WaitFor(Function() Form.Button1.Enabled)
    End Sub

    ' Pumps the program's messages until done() holds.
    Private Sub WaitFor(done As Func(Of Boolean))
        ' After 30 seconds the test fails and lists every dialog text seen.
        Dim deadline As Date = Date.Now.AddSeconds(30)
        Do Until done()
            If Date.Now > deadline Then Assert.Fail("Timed out. Messages: " & String.Join(" | ", Messages))
            ' DoEvents lets the program's callbacks and the answerer timer run on this thread.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Sub WaitForInstalled()
        WaitFor(Function() Messages.Contains("MiniSlots Mod Installed") AndAlso Not Form.ar1.Visible)
    End Sub

    ' Answers the dialog whose text holds fragment with button, after typing fileName into its File name box.
    Private Sub Reply(fragment As String, button As String, Optional fileName As String = Nothing)
        replies(fragment) = Sub(box)
                                ' The first DropDown-style combo box is taken as the File name
                                ' box.
                                If fileName IsNot Nothing Then box.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                box.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
                            End Sub
    End Sub

    Private Sub answerer_Tick(sender As Object, e As EventArgs) Handles answerer.Tick
        Dim open As Form()
        Try
            ' OpenForms can change while it is read; that tick is skipped and the next one
            ' retries.
            open = Application.OpenForms.Cast(Of Form)().Where(Function(f) TypeOf f IsNot MiniSlots_Mod_Installer.Form1).ToArray()
        Catch ex As InvalidOperationException
            Return
        End Try
        For Each box In open.Where(Function(f) Not seen.Contains(f))
            ' Message boxes keep their text in the non-public field msgbox_text; for other forms,
            ' such as file dialogs, ?. gives Nothing and the title is used.
            Dim text As String = If(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(box), box.Text)
            Dim key As String = replies.Keys.FirstOrDefault(Function(k) text.Contains(k))
            ' Each distinct text is recorded once, even when no reply matches, so tests can assert
            ' on unanswered dialogs too.
            If Not Messages.Contains(text) Then Messages.Add(text)
            If key Is Nothing Then Continue For
            seen.Add(box)
            ' BeginInvoke runs the click after this tick returns, from the dialog's message loop.
            box.BeginInvoke(Sub() replies(key)(box))
        Next
    End Sub

    ''' <summary>
    ''' Returns the entry names in the order the zip stores them.
    ''' </summary>
    Private Shared Function Entries(zip As String) As List(Of String)
        Using file As New ICSharpCode.SharpZipLib.Zip.ZipFile(zip)
            Return file.Cast(Of ICSharpCode.SharpZipLib.Zip.ZipEntry)().Select(Function(entry) entry.Name).ToList()
        End Using
    End Function
End Class
