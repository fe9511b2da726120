' Choosing the folder, scanning, pausing, stopping, selecting and deleting.
Public Class ScanTests
    Inherits ProgramTest

    ' Thumbs.db files of 1.5 KB at three depths, and folders without one.
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Expected in this order in the list: parent before subfolders. "a\b" holds only other.txt and
    ''' "d\e" holds nothing, so neither may be listed. Each file is 1536 bytes, shown as "1.5 KB".
    ''' </summary>
    Private ReadOnly found As String() = {root, Path.Combine(root, "a"), Path.Combine(root, "a", "b", "c")}
    ''' <summary>
    ''' Started in New and closed in Dispose, so each test gets a fresh program.
    ''' </summary>
    Private form As Form1

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(root, "a", "b", "c"))
        Directory.CreateDirectory(Path.Combine(root, "d", "e"))
        File.WriteAllText(Path.Combine(root, "a", "b", "other.txt"), "x")
        For Each folder As String In found
            File.WriteAllBytes(Path.Combine(folder, "Thumbs.db"), New Byte(1535) {})
        Next
        form = StartProgram()
    End Sub

    Public Overrides Sub Dispose()
        ' The program is closed first, so no scan is still walking root while it is deleted.
        CloseProgram(form)
        Directory.Delete(root, True)
        MyBase.Dispose()
    End Sub

    Private Sub Scan()
        OnUi(form, Sub() form.Button1.PerformClick())
        ' Polls the status label until the scan reports "Done", for up to 30 seconds.
        WaitUntil(Function() form.ToolStripStatusLabel1.Text = "Done")
    End Sub

    Private Function Listed() As String()
        ' Each row becomes "path size", the same form Ui.Main prints for the command-line test.
        Return form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToArray()
    End Function

    Private Function ThumbsLeft() As String()
        Return found.Where(Function(f) File.Exists(Path.Combine(f, "Thumbs.db"))).ToArray()
    End Function

    <Fact>
    Public Sub ScanListsEachFolderHoldingThumbsDbWithItsSize()
        ChooseFolder(form, root)
        Assert.Equal(root, form.SearchTextBox.Text)
        Scan()
        Assert.Equal(found.Select(Function(f) f & " 1.5 KB"), Listed())
        Assert.Equal("Files found: 3", form.ToolStripStatusLabel2.Text)
        ' 3 × 1536 = 4608 bytes, and 4608 / 1024 = 4.50.
        Assert.Equal("Total files size: 4.50 KB", form.ToolStripStatusLabel4.Text)
        Assert.True(form.Button3.Enabled And form.Button4.Enabled And form.Button5.Enabled And form.Button6.Enabled)
    End Sub

    <Fact>
    Public Sub ScanWarnsOfAMissingPathAndOfNothingFound()
        Dim gone As String = Path.Combine(root, "d", "e")
        ChooseFolder(form, gone)
        ' The folder is removed only after the dialog has accepted it, so the missing path is
        ' found only when Start is clicked.
        Directory.Delete(gone)
        Assert.Equal("Thumbs Remover: Attention: the starting scan path doesn't exist.", _
                     ClickAnswering(form, Sub() form.Button1.PerformClick(), "OK"))

        ChooseFolder(form, Path.Combine(root, "d"))
        ' The click returns before the "nothing found" box appears, so it is made with a blocking
        ' OnUi and the box is answered afterwards.
        OnUi(form, Sub() form.Button1.PerformClick())
        Assert.Equal("Thumbs Remover: No deletable files found.", Answer("OK"))
        WaitUntil(Function() form.ToolStripStatusLabel1.Text = "Done")
        Assert.Empty(Listed())
        Assert.False(form.Button3.Enabled Or form.Button4.Enabled)
    End Sub

    <Fact>
    Public Sub PauseHoldsTheScanAndStartResumesIt()
        ChooseFolder(form, root)
        ' Both clicks run in one call on the form's thread, so the pause takes effect before the
        ' scan can list anything.
        OnUi(form, Sub()
                       form.Button1.PerformClick()
                       form.Button8.PerformClick()
                   End Sub)
        ' Waits a second to show that a paused scan lists nothing and keeps its "Paused" status.
        Thread.Sleep(1000)
        Assert.Equal("Paused", form.ToolStripStatusLabel1.Text)
        Assert.True(form.Button1.Enabled)
        Assert.False(form.Button8.Enabled)
        Assert.Empty(Listed())

        ' Start resumes the paused scan, and all three files appear.
        Scan()
        Assert.Equal(3, Listed().Length)
    End Sub

    <Fact>
    Public Sub StopAsksThenListsWhatWasFoundSoFar()
        ChooseFolder(form, root)
        Assert.Equal("Thumbs Remover: Are you sure you want to stop the current operation? Every file found up until now will be listed.", _
                     ClickAnswering(form, Sub()
                                              form.Button1.PerformClick()
                                              form.Button7.PerformClick()
                                          End Sub, "Yes"))
        WaitUntil(Function() form.ToolStripStatusLabel1.Text = "Done")
        Assert.Equal({root & " 1.5 KB"}, Listed())
    End Sub

    <Fact>
    Public Sub SelectAndDeleteTheCheckedFilesOnly()
        ChooseFolder(form, root)
        Scan()
        ' Button6 checks every row and Button5 unchecks every row.
        OnUi(form, Sub() form.Button6.PerformClick())
        Assert.Equal(3, form.ListView1.CheckedItems.Count)
        OnUi(form, Sub() form.Button5.PerformClick())
        Assert.Equal(0, form.ListView1.CheckedItems.Count)

        Assert.Equal("Thumbs Remover: You have not selected any file to delete.", _
                     ClickAnswering(form, Sub() form.Button3.PerformClick(), "OK"))

        ' Row 1 is found(1), the "a" folder.
        OnUi(form, Sub() form.ListView1.Items(1).Checked = True)
        ' Answering "No" deletes nothing.
        ClickAnswering(form, Sub() form.Button3.PerformClick(), "No")
        Assert.Equal(found, ThumbsLeft())
        ClickAnswering(form, Sub() form.Button3.PerformClick(), "Yes")
        ' Only the checked file is deleted and its row removed; the other two rows keep their
        ' order.
        Assert.Equal({found(0), found(2)}, ThumbsLeft())
        Assert.Equal({found(0) & " 1.5 KB", found(2) & " 1.5 KB"}, Listed())
    End Sub

    <Fact>
    Public Sub DeleteAllRemovesEveryFileFound()
        ChooseFolder(form, root)
        Scan()
        Assert.Equal("Thumbs Remover: You will not be able to undone this operation, are you sure you want to continue?", _
                     ClickAnswering(form, Sub() form.Button4.PerformClick(), "Yes"))
        Assert.Empty(ThumbsLeft())
        Assert.Empty(Listed())
        Assert.False(form.Button3.Enabled Or form.Button4.Enabled)
    End Sub

    <Fact>
    Public Sub CommandLineScanStartsAtOnce()
        ' Runs the test assembly itself with the argument the Explorer menu passes; its Main
        ' prints the listed rows.
        Dim launch As New ProcessStartInfo("mono", """" & GetType(ScanTests).Assembly.Location & """ ""scan: " & root & """")
        launch.UseShellExecute = False
        launch.RedirectStandardOutput = True
        Dim launched As Process = Process.Start(launch)
        Dim printed As String = launched.StandardOutput.ReadToEnd()
        launched.WaitForExit()
        ' RemoveEmptyEntries drops the empty piece after the final line break.
        Assert.Equal(found.Select(Function(f) f & " 1.5 KB"), printed.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

End Class
