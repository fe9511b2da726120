Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the program as its start does, answers its dialogs and keeps its settings.ini as found.
Module Ui

    Private program As Thread

    ' "mono thumbsremover.exe": My.Application's Main opens Form1, here on a thread of its own.
    Function StartProgram() As Form1
        program = New Thread(Sub() AppDomain.CurrentDomain.ExecuteAssembly(GetType(Form1).Assembly.Location))
        program.Start()
        Dim form As Form1 = WaitFor(Function() Application.OpenForms.Cast(Of Form).OfType(Of Form1).FirstOrDefault(Function(f) f.Visible))
        WaitUntil(Function() form.Label31.Text <> "") ' set at the end of Form1_Load, which may answer other calls before
        OnUi(form, Sub()
                   End Sub) ' once Form1_Load has run
        Return form
    End Function

    Sub CloseProgram(ByVal form As Form1)
        form.Invoke(Sub() form.Close())
        program.Join()
    End Sub

    Sub OnUi(ByVal form As Form, ByVal action As Action)
        form.Invoke(action)
    End Sub

    ' Polls for up to 30 seconds for a value that is not Nothing.
    Function WaitFor(Of T As Class)(ByVal value As Func(Of T)) As T
        Dim deadline As Date = Now.AddSeconds(30)
        Do
            Try
                Dim found As T = value()
                If found IsNot Nothing Then Return found
            Catch ex As InvalidOperationException ' the forms' list changed by the program's thread
            Catch ex As NullReferenceException
            End Try
            If Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(50)
        Loop
    End Function

    Sub WaitUntil(ByVal condition As Func(Of Boolean))
        WaitFor(Function() If(condition(), "", Nothing))
    End Sub

    ' Does a click on the program's thread and answers the dialog it opens; returns the dialog's
    ' words once the click is done.
    Function ClickAnswering(ByVal form As Form, ByVal click As Action, ByVal button As String) As String
        Dim clicked As IAsyncResult = form.BeginInvoke(click)
        Dim said As String = Answer(button)
        form.EndInvoke(clicked)
        Return said
    End Function

    ' Waits for a dialog (a message box or the folder dialog), clicks its button and returns its
    ' caption and message.
    Function Answer(ByVal button As String) As String
        Dim box As Form = WaitFor(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) TypeOf f IsNot Form1 AndAlso f.Visible))
        Dim message As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim said As String = box.Text & ": " & If(message Is Nothing, "", message.GetValue(box))
        OnUi(box, Sub() AllControls(box).OfType(Of Button).First(Function(b) b.Text = button).PerformClick())
        WaitUntil(Function() Not box.Visible)
        Return said
    End Function

    ' Button2: the folder dialog's choice becomes the starting scan path.
    Sub ChooseFolder(ByVal form As Form1, ByVal folder As String)
        OnUi(form, Sub() form.FolderBrowserDialog1.SelectedPath = folder)
        ClickAnswering(form, Sub() form.Button2.PerformClick(), "OK")
    End Sub

    ' Started as "ThumbsRemover.Tests.exe "scan: <folder>"", as the Explorer menu starts the program:
    ' prints each folder and size that the scan started from the command line lists.
    Sub Main()
        Dim form As Form1 = StartProgram()
        WaitUntil(Function() form.ToolStripStatusLabel1.Text = "Done")
        For Each item As ListViewItem In form.ListView1.Items
            Console.WriteLine(item.Text & " " & item.SubItems(1).Text)
        Next
        CloseProgram(form)
    End Sub

    Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) AllControls(c)).Concat({parent})
    End Function

    Function SettingsIni() As String
        If Environment.OSVersion.Version.Major >= 6 Then
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Thumbs Remover", "settings.ini")
        End If
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.ini")
    End Function

End Module

' Each test starts with no settings.ini, as on a first start, and leaves the one it found.
Public MustInherit Class ProgramTest
    Implements IDisposable

    Private ReadOnly found As Byte()

    Protected Sub New()
        If File.Exists(SettingsIni) Then
            found = File.ReadAllBytes(SettingsIni)
            File.Delete(SettingsIni)
        End If
    End Sub

    Protected Sub WriteSettings(ByVal ini As String)
        Directory.CreateDirectory(Path.GetDirectoryName(SettingsIni))
        File.WriteAllText(SettingsIni, ini)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If found IsNot Nothing Then
            File.WriteAllBytes(SettingsIni, found)
        ElseIf File.Exists(SettingsIni) Then
            File.Delete(SettingsIni)
        End If
    End Sub

End Class
