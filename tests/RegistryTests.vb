Imports Microsoft.Win32

' The Explorer menu entries and the helper's thumbnail values, in HKCU.
Public Class RegistryTests
    Inherits ProgramTest

    ''' <summary>
    ''' The Explorer context-menu key for folders; the integration test expects its default value to
    ''' be the menu text and its "command" subkey's default to be the quoted program path followed
    ''' by "scan: %1".
    ''' </summary>
    Const Shell As String = "Software\Classes\Directory\shell\Thumbs Remover"
    Const DriveShell As String = "Software\Classes\Drive\shell\Thumbs Remover"
    ''' <summary>
    ''' Paired by index with thumbsValues: ReadThumbsSettings reads thumbsValues(i) from
    ''' thumbsKeys(i), so both arrays must keep the same length and order.
    ''' </summary>
    Shared ReadOnly thumbsKeys As String() = {"Software\Policies\Microsoft\Windows\Explorer", "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced"}
    Shared ReadOnly thumbsValues As String() = {"DisableThumbsDBOnNetworkFolders", "DisableThumbnailCache"}
    ''' <summary>
    ''' Filled only in New, before any test writes, and emptied from the registry in Dispose.
    ''' </summary>
    Private ReadOnly missing As New List(Of String)

    ' The tests start on a registry without these keys and leave it so: the first of each key's
    ' folders that is missing is deleted afterwards, with all below it.
    Public Sub New()
        ' The path is rebuilt one part at a time ("Software", then "Software\Policies", and so
        ' on). If "Software\Policies" exists but "Software\Policies\Microsoft" does not, only the
        ' latter is recorded, because Exit For stops at the first absent one.
        For Each key As String In thumbsKeys.Concat({Shell, DriveShell})
            Dim folder As String = ""
            For Each part As String In key.Split("\"c)
                folder = If(folder = "", part, folder & "\" & part)
                If Registry.CurrentUser.OpenSubKey(folder) Is Nothing Then
                    missing.Add(folder)
                    Exit For
                End If
            Next
            ' A key that already exists fails the test class here, so the registry is never
            ' changed under values that were already present.
            Assert.Null(Registry.CurrentUser.OpenSubKey(key))
        Next
    End Sub

    Public Overrides Sub Dispose()
        ' The four keys can share an absent folder, such as one under Software\Classes, and so
        ' record it twice; False keeps the second delete from throwing once the tree is gone.
        For Each folder As String In missing
            Registry.CurrentUser.DeleteSubKeyTree(folder, False)
        Next
        MyBase.Dispose()
    End Sub

    ' Read in a new domain: Mono keeps what a domain has read of the registry, and the helper is
    ' another process.
    Private Function ThumbsSettings() As Object()
        ' The values cross back through the domain's data as an Object array holding Integer or
        ' Nothing. Unloading the domain discards what it read, so the next call reads afresh.
        Dim reader As AppDomain = AppDomain.CreateDomain("registry")
        reader.DoCallBack(AddressOf ReadThumbsSettings)
        ThumbsSettings = reader.GetData("values")
        AppDomain.Unload(reader)
    End Function

    ''' <summary>
    ''' Shared, so DoCallBack needs no test instance in the other domain; it reaches the arrays
    ''' there through the class's own shared fields.
    ''' </summary>
    Private Shared Sub ReadThumbsSettings()
        AppDomain.CurrentDomain.SetData("values", thumbsKeys.Select(Function(k, i) Registry.GetValue("HKEY_CURRENT_USER\" & k, thumbsValues(i), Nothing)).ToArray())
    End Sub

    ' Form1 starts the helper so.
    Private Sub RunHelper(ByVal arguments As String)
        Dim helper As New Process
        helper.StartInfo.FileName = Path.Combine(Application.StartupPath, "ThumbsRemover_Helper.exe")
        helper.StartInfo.Arguments = arguments
        ' With UseShellExecute, the "runas" verb asks for elevation; WaitForExit makes sure the
        ' helper's writes are done before they are read.
        helper.StartInfo.Verb = "runas"
        helper.StartInfo.UseShellExecute = True
        helper.Start()
        helper.WaitForExit()
    End Sub

    <Fact>
    Public Sub HelperWritesOneOrZeroForALoneSwitchOnly()
        ' An extra argument after the switch leaves both values absent; disabling and then
        ' enabling shows that each run overwrites the previous one.
        RunHelper("-disablethumbs x")
        Assert.Equal({Nothing, Nothing}, ThumbsSettings())
        RunHelper("-disablethumbs")
        Assert.Equal({1, 1}, ThumbsSettings())
        RunHelper("-enablethumbs")
        Assert.Equal({0, 0}, ThumbsSettings())
    End Sub

    <Fact>
    Public Sub ThumbsMenuStartsTheHelperFromTheProgramsFolder()
        Dim form As Form1 = StartProgram()
        Try
            ' The test enables the item itself, on the form's thread, so that the click has
            ' something to run.
            Assert.False(form.DisableThumbsmenu.Enabled Or form.EnableThumbsmenu.Enabled) ' this OS isn't one the menu knows
            OnUi(form, Sub() form.DisableThumbsmenu.Enabled = True)
            Assert.Equal("Thumbs Remover: Windows will no longer save previews into Thumbs.db files.", _
                         ClickAnswering(form, Sub() form.DisableThumbsmenu.PerformClick(), "OK"))
            Assert.Equal({1, 1}, ThumbsSettings())
            Assert.True(form.EnableThumbsmenu.Enabled And Not form.DisableThumbsmenu.Enabled)

            Assert.Equal("Thumbs Remover: Windows will now save previews into Thumbs.db files.", _
                         ClickAnswering(form, Sub() form.EnableThumbsmenu.PerformClick(), "OK"))
            Assert.Equal({0, 0}, ThumbsSettings())
            Assert.True(form.DisableThumbsmenu.Enabled And Not form.EnableThumbsmenu.Enabled)
        Finally
            CloseProgram(form)
        End Try
    End Sub

    <Fact>
    Public Sub ExplorerMenuIntegrationIsAddedAndRemoved()
        Dim form As Form1 = StartProgram()
        Try
            Assert.True(form.IntegrateMenu.Enabled And Not form.DeintegrateMenu.Enabled)
            OnUi(form, Sub() form.IntegrateMenu.PerformClick())
            Dim command As String = """" & Application.ExecutablePath & """ ""scan: %1"""
            ' GetValue with an empty name reads each key's default value, so the expected array
            ' alternates menu text and command for the folder and drive keys.
            Assert.Equal({"Scan with Thumbs Remover", command, "Scan with Thumbs Remover", command}, _
                         {Shell, Shell & "\command", DriveShell, DriveShell & "\command"}.Select(Function(k) Registry.GetValue("HKEY_CURRENT_USER\" & k, "", Nothing)))
            Assert.True(form.DeintegrateMenu.Enabled And Not form.IntegrateMenu.Enabled)

            OnUi(form, Sub() form.DeintegrateMenu.PerformClick())
            ' Deintegrating removes both keys themselves, not just their values.
            Assert.Null(Registry.CurrentUser.OpenSubKey(Shell))
            Assert.Null(Registry.CurrentUser.OpenSubKey(DriveShell))
            Assert.True(form.IntegrateMenu.Enabled And Not form.DeintegrateMenu.Enabled)
        Finally
            CloseProgram(form)
        End Try
    End Sub

End Class
