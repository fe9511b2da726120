' The language, and the preferences kept in settings.ini.
Public Class SettingsTests
    Inherits ProgramTest

    <Fact>
    Public Sub LanguageChangesTheTextsAtOnce()
        Dim form As Form1 = StartProgram()
        Try
            ' Index 1 switches the texts to Italian and index 0 back to English, with no restart.
            OnUi(form, Sub() form.ComboBox1.SelectedIndex = 1)
            Assert.Equal({"Scansiona e rimuovi", "Avvia", "Pronto", "Cerca aggiornamenti online"}, _
                         {form.TabPage1.Text, form.Button1.Text, form.ToolStripStatusLabel1.Text, form.ButtonUpdates.Text})
            OnUi(form, Sub() form.ComboBox1.SelectedIndex = 0)
            Assert.Equal({"Scan & remove", "Start", "Ready", "Check for updates online"}, _
                         {form.TabPage1.Text, form.Button1.Text, form.ToolStripStatusLabel1.Text, form.ButtonUpdates.Text})
        Finally
            CloseProgram(form)
        End Try
    End Sub

    <Fact>
    Public Sub PreferencesSavedOnClosingComeBackAtTheNextStart()
        ' The temp path without its trailing slash, the form in which the text box is expected to
        ' give it back.
        Dim folder As String = Path.GetTempPath().TrimEnd("/"c)
        Dim form As Form1 = StartProgram()
        OnUi(form, Sub()
                       form.ComboBox1.SelectedIndex = 1
                       form.SetBounds(40, 50, 800, 600)
                   End Sub)
        ChooseFolder(form, folder)
        ' CheckBox4 is checked on a first start, so the chosen folder should be saved on closing.
        Assert.True(form.CheckBox4.Checked)
        ' Closing writes settings.ini; the second start reads it back.
        CloseProgram(form)

        form = StartProgram()
        Try
            Assert.Equal(1, form.ComboBox1.SelectedIndex)
            Assert.Equal("Scansiona e rimuovi", form.TabPage1.Text)
            Assert.Equal(New Drawing.Rectangle(40, 50, 800, 600), form.Bounds)
            Assert.Equal(folder, form.SearchTextBox.Text)
        Finally
            CloseProgram(form)
        End Try
    End Sub

    <Fact>
    Public Sub WithoutTheSavedScanPathItStartsAtTheCurrentFoldersRoot()
        ' With SaveSF=False no folder is restored, so the start falls back to the current folder's
        ' root: "/" here.
        WriteSettings("[Settings]" & vbCrLf & "SaveSF=False" & vbCrLf)
        Dim current As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = "/"
        Try
            Dim form As Form1 = StartProgram()
            Assert.Equal("/", form.SearchTextBox.Text)
            CloseProgram(form)
            ' Even so, closing writes the folder in use.
            Assert.Contains("ScanFolder=/" & vbCrLf, File.ReadAllText(SettingsIni))
        Finally
            Environment.CurrentDirectory = current
        End Try
    End Sub

End Class
