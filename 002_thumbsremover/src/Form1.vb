Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Threading
Imports System.IO
Imports System.Net

''' <summary>
''' Main window of a tool that walks a folder tree for Thumbs.db files, lists them with their sizes
''' and deletes the chosen ones. The walk runs on SearchThread and reports back through Invoke.
''' Settings are written to an INI file in FormClosing and read back in Form1_Load.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form


#Region " DllImports for INI settings "

    ''' <summary>
    ''' HTCAPTION and WM_NCLBUTTONDOWN are used together in PictureBox1_MouseDown, so that a press
    ''' on the header picture acts like a press on the title bar.
    ''' </summary>
    Const HTCAPTION As Long = 2&
    Const WM_NCLBUTTONDOWN As Short = &HA1S

    ''' <summary>
    ''' Writes one key=value pair into the INI file. FormClosing passes Booleans and numbers, which
    ''' VB converts to their text forms such as "True" or "742".
    ''' </summary>
    Private Declare Auto Function WritePrivateProfileString Lib "kernel32" Alias _
    "WritePrivateProfileString" (ByVal lpApplicationName As String, _
                                ByVal lpKeyName As String, _
                                ByVal lpString As String, _
                                ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Reads a key into the supplied StringBuilder, copying at most nSize characters. When the file
    ''' or key is missing, the lpDefault text is returned instead, which is how a first run gets its
    ''' defaults.
    ''' </summary>
    Private Declare Auto Function GetPrivateProfileString Lib "kernel32" Alias _
    "GetPrivateProfileString" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal lpDefault As String, _
    ByVal lpReturnedString As System.Text.StringBuilder, _
    ByVal nSize As Int32, ByVal lpFileName As String) As Int32
#End Region

    ''' <summary>
    ''' Aero.HideTitleBarContents runs before MyBase.OnLoad because the base call raises the Load
    ''' event, so the title bar is already changed when Form1_Load runs.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Aero.HideTitleBarContents(Handle)
        MyBase.OnLoad(e)
    End Sub


    ''' <summary>
    ''' Folder the scan starts from, read by DoSearch; set from SearchTextBox at load, by the folder
    ''' dialog, or by a "scan:" command-line argument.
    ''' </summary>
    Dim StartDir As String
    ''' <summary>
    ''' Worker running DoSearch. Form1_Load creates it unstarted, so IsAlive checks in the handlers
    ''' and in ChangeLanguage work before the first scan.
    ''' </summary>
    Dim SearchThread As Thread
    ''' <summary>
    ''' Two parallel lists filled by DoSearch: the same index holds a directory containing Thumbs.db
    ''' and that file's length in bytes. Both are cleared once their entries have been copied into
    ''' ListView1.
    ''' </summary>
    Dim FilesFoundList As New ListBox
    Dim FilesFoundListDimension As New ListBox
    ''' <summary>
    ''' Interface language code, "en" or "it". Every localized branch tests exactly these two
    ''' values, and the code is also inserted into the support and donation page paths.
    ''' </summary>
    Dim Language As String
    Dim SearchUpdatesThread As Thread

    ''' <summary>
    ''' Delegate types that let DoSearch run AddItem, ShowMessage and UpdateLabel on the form's
    ''' thread through Invoke.
    ''' </summary>
    Private Delegate Sub AddItemDelegate(ByVal item As String, ByVal subitem As String)
    Private Delegate Sub ShowMessageDelegate(ByVal message As String)
    Private Delegate Sub UpdateLabelDelegate(ByVal text As String)

    ''' <summary>
    ''' Set to True by the Stop button while the worker is suspended. DoSearch checks it after each
    ''' directory and after each listed result, then resets it, so the next scan starts clear.
    ''' </summary>
    Dim StopOperation As Boolean
    ''' <summary>
    ''' Incremented once per Timer1 tick while the worker is alive, and shown to the user as
    ''' seconds.
    ''' </summary>
    Dim TimeSpent As Integer
    ''' <summary>
    ''' Number of rows in ListView1 at the end of the last scan; ChangeLanguage reuses it to rebuild
    ''' the status text.
    ''' </summary>
    Dim FilesFound As Integer
    ''' <summary>
    ''' Total size of the listed files in kilobytes. Once it exceeds 1024 it is shown in MB.
    ''' </summary>
    Dim FilesKB As Double
    ''' <summary>
    ''' False while directories are being walked and True once DoSearch moves on to filling the
    ''' list. Button1 reads it when resuming to pick the right status text.
    ''' </summary>
    Dim Listing As Boolean

    ' The Start Button
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A live SearchThread here means Pause suspended it, so this click resumes the same scan
        ' rather than starting a new one. It turns back on the Pause button and the timer that
        ' Pause switched off.
        If (SearchThread.IsAlive) Then
            Button1.Enabled = False
            Button8.Enabled = True
            ToolStripProgressBar1.Style = ProgressBarStyle.Marquee
            Timer1.Enabled = True

            If Listing = False Then
                If Language = "en" Then ToolStripStatusLabel1.Text = "Scanning.."
                If Language = "it" Then ToolStripStatusLabel1.Text = "Scansione.."
            Else
                If Language = "en" Then ToolStripStatusLabel1.Text = "Preparing results.."
                If Language = "it" Then ToolStripStatusLabel1.Text = "Preparazione risultati.."
            End If

            SearchThread.Resume()

        Else

            If StartDir = "" Then
                If Language = "it" Then
                    MessageBox.Show(Me, "Attenzione: non hai impostato dove iniziare la ricerca.", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                If Language = "en" Then
                    MessageBox.Show(Me, "Attention: you have not set where to start your search.", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                Exit Sub
            End If

            ' Directory.Exists also returns False for a path that names a file or one the process
            ' may not read, so those cases get this message too.
            If Not Directory.Exists(StartDir) Then
                If Language = "it" Then
                    MessageBox.Show(Me, "Attenzione: il percorso iniziale di scansione non esiste.", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                If Language = "en" Then
                    MessageBox.Show(Me, "Attention: the starting scan path doesn't exist.", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                Exit Sub
            End If

            '  ..If none of the above checks fail, start the search.

            Button1.Enabled = False
            ' Folder, delete and select buttons stay disabled until SearchEnded, which re-enables
            ' the delete and select ones only when rows were found.
            Button2.Enabled = False
            Button3.Enabled = False
            Button4.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False

            ' TimeSpent is reset here, not in DoSearch, so a paused and resumed scan keeps
            ' counting from where it stopped.
            ListView1.Items.Clear()
            TimeSpent = 0

            Button7.Enabled = True
            Button8.Enabled = True
            ToolStripProgressBar1.Style = ProgressBarStyle.Marquee

            If Language = "it" Then
                ToolStripStatusLabel1.Text = "Scansione.."
                ToolStripStatusLabel2.Text = "Files trovati: 0"
                ToolStripStatusLabel3.Text = "Tempo impiegato: 0 secondi"
                ToolStripStatusLabel4.Text = "Dimensione totale files: ..."
            End If

            If Language = "en" Then
                ToolStripStatusLabel1.Text = "Scanning.."
                ToolStripStatusLabel2.Text = "Files found: 0"
                ToolStripStatusLabel3.Text = "Time spent: 0 seconds"
                ToolStripStatusLabel4.Text = "Total file size: ..."
            End If

            ' BeginUpdate is matched by EndUpdate in SearchEnded; rows added between the two calls
            ' are not painted until the scan ends.
            ListView1.BeginUpdate()
            ListView1.Enabled = False

            ' A new Thread object is needed for every scan, because a thread that has finished
            ' cannot be started again.
            Listing = False
            SearchThread = New Thread(AddressOf DoSearch)
            Timer1.Enabled = True
            ' As a background thread it does not keep the process running after the form closes.
            SearchThread.IsBackground = True
            SearchThread.Start()

        End If

    End Sub

    ' The SearchThread Worker
    Private Sub DoSearch()
        ' Breadth-first walk of the tree under StartDir. A ListBox serves as the queue: index 0 is
        ' the directory being visited, and its subdirectories are appended at the end. Example:
        ' for C:\ with subfolders A and B, the queue goes [C:\] to [C:\, C:\A, C:\B] to [C:\A,
        ' C:\B], and so on until it is empty.
        Dim objDirInfo As New DirectoryInfo(StartDir)
        ' Create ListBox to store directories
        Dim objList As New ListBox
        Dim objSubDirInfo As DirectoryInfo
        Dim objDirInfo1 As DirectoryInfo
        Dim ThumbsPath As String

        ' Add StartPath Folder Info to ListBox
        objList.Items.Add(objDirInfo.FullName)

        Do While objList.Items.Count <> 0

            ' Get Directory Info
            objDirInfo1 = New DirectoryInfo(objList.Items(0).ToString)

            ' When GetDirectories throws, for example on a folder the process may not read, the
            ' Catch removes that folder from the queue. Its subtree is then never queued and the
            ' walk goes on.
            Try

                ' Enumerate Subdirectories
                For Each objSubDirInfo In objDirInfo1.GetDirectories

                    ' Add Subdirectory Name to ListBox
                    objList.Items.Add(objSubDirInfo.FullName)

                Next objSubDirInfo


                ' A drive root's FullName already ends with a backslash, so a three-character name
                ' gets no extra separator: C:\ gives C:\Thumbs.db, while C:\Photos gives
                ' C:\Photos\Thumbs.db.
                ThumbsPath = objDirInfo1.FullName & "\Thumbs.db"

                If Len(objDirInfo1.FullName) = 3 Then ThumbsPath = objDirInfo1.FullName & "Thumbs.db"


                ' Invoke waits until the form thread has updated Label1, and only then does the
                ' walk continue.
                If Language = "it" Then Invoke(New UpdateLabelDelegate(AddressOf UpdateLabel), _
                New Object() {"Scansione di: " & objDirInfo1.FullName & "\"})
                If Language = "en" Then Invoke(New UpdateLabelDelegate(AddressOf UpdateLabel), _
                New Object() {"Scanning: " & objDirInfo1.FullName & "\"})


                ' Hits are kept in the two parallel lists and only turned into ListView rows after
                ' the walk, in the second phase below.
                If File.Exists(ThumbsPath) Then
                    Dim ThumbsInfo As New FileInfo(ThumbsPath)
                    FilesFoundList.Items.Add(objDirInfo1.FullName)
                    FilesFoundListDimension.Items.Add(ThumbsInfo.Length)
                    If Language = "it" Then UpdateStatus(ToolStripStatusLabel2, "Files trovati: " & FilesFoundList.Items.Count)
                    If Language = "en" Then UpdateStatus(ToolStripStatusLabel2, "Files found: " & FilesFoundList.Items.Count)
                End If

                ' Remove Directory Name from list
                objList.Items.RemoveAt(0)

            Catch ex As Exception
                objList.Items.RemoveAt(0)
            End Try

            ' Checked once per directory, so Stop takes effect after the current directory is
            ' done. Results already collected are still listed.
            If StopOperation = True Then
                StopOperation = False
                Exit Do
            End If

        Loop

        Application.DoEvents()

        Dim i As Integer

        FilesKB = 0

        ' Second phase: each collected entry becomes a ListView row through AddItem on the form
        ' thread. The size column shows bytes divided by 1024 with one decimal, so 2560 bytes
        ' gives "2.5 KB", and the same value is added to FilesKB.
        If FilesFoundList.Items.Count > 0 Then

            Listing = True

            If Language = "en" Then UpdateStatus(ToolStripStatusLabel1, "Preparing results..")
            If Language = "it" Then UpdateStatus(ToolStripStatusLabel1, "Preparazione risultati..")

            For i = 0 To FilesFoundList.Items.Count - 1

                If Language = "it" Then Invoke(New UpdateLabelDelegate(AddressOf UpdateLabel), _
                New Object() {"Scansione completata, preparazione risultati: " & i + 1 & " di " & FilesFoundList.Items.Count})
                If Language = "en" Then Invoke(New UpdateLabelDelegate(AddressOf UpdateLabel), _
                New Object() {"Scan completed, preparing results: " & i + 1 & " of " & FilesFoundList.Items.Count})

                Invoke(New AddItemDelegate(AddressOf AddItem), _
                New Object() {FilesFoundList.Items(i).ToString, _
                Format((CDbl(FilesFoundListDimension.Items(i).ToString) / 1024), "##,##0.0") + " KB"})

                FilesKB = FilesKB + (CDbl(FilesFoundListDimension.Items(i).ToString) / 1024)

                ' A Stop during this phase ends the listing early. Rows already added stay, and
                ' the remaining entries are dropped by the Clear calls below.
                If StopOperation = True Then
                    StopOperation = False
                    Exit For
                End If

            Next i

            FilesFoundList.Items.Clear()
            FilesFoundListDimension.Items.Clear()

            If Language = "it" Then UpdateStatus(ToolStripStatusLabel3, _
            "Tempo impiegato: " & TimeSpent & " secondi")

            If Language = "en" Then UpdateStatus(ToolStripStatusLabel3, _
            "Time spent: " & TimeSpent & " seconds")

        Else
            ' With nothing found, the timer is stopped before the message box. Otherwise the
            ' elapsed time would keep rising while the alive thread waits on the box.
            Invoke(New MethodInvoker(Sub() Timer1.Enabled = False))

            If Language = "it" Then

                UpdateStatus(ToolStripStatusLabel3, _
                "Tempo impiegato: " & TimeSpent & " secondi")

                Invoke(New ShowMessageDelegate(AddressOf ShowMessage), _
                                    New Object() {"Nessun file eliminabile trovato."})
            End If

            If Language = "en" Then

                UpdateStatus(ToolStripStatusLabel3, _
                "Time spent: " & TimeSpent & " seconds")

                Invoke(New ShowMessageDelegate(AddressOf ShowMessage), _
                                    New Object() {"No deletable files found."})
            End If
        End If

        ' Counts come from ListView1 rather than FilesFoundList, which is empty by now, so a
        ' stopped listing reports only the rows actually shown.
        FilesFound = ListView1.Items.Count

        If Language = "it" Then
            UpdateStatus(ToolStripStatusLabel2, "Files trovati: " & ListView1.Items.Count)

            ' Above 1024 KB the total is shown in MB: 1536 KB gives "1.50 MB", while 900 KB stays
            ' "900.00 KB".
            If FilesKB > 1024 Then
                UpdateStatus(ToolStripStatusLabel4, "Dimensione totale files: " & _
                Format((FilesKB / 1024), "##,##0.00") + " MB")
            Else
                UpdateStatus(ToolStripStatusLabel4, "Dimensione totale files: " & _
                Format(FilesKB, "##,##0.00") + " KB")
            End If

        End If

        If Language = "en" Then
            UpdateStatus(ToolStripStatusLabel2, "Files found: " & ListView1.Items.Count)

            If FilesKB > 1024 Then
                UpdateStatus(ToolStripStatusLabel4, "Total files size: " & _
                Format((FilesKB / 1024), "##,##0.00") + " MB")
            Else
                UpdateStatus(ToolStripStatusLabel4, "Total files size: " & _
                Format(FilesKB, "##,##0.00") + " KB")
            End If

        End If

        ' SearchEnded is the last step, so the buttons come back only after all labels are set.
        SearchEnded()

    End Sub

    ''' <summary>
    ''' Always runs on the form thread: DoSearch reaches it through Invoke, and SearchEnded calls it
    ''' directly after marshalling itself.
    ''' </summary>
    Private Sub UpdateLabel(ByVal text As String)
        Label1.Text = text
    End Sub

    ' The search thread sets the status bar on the form's own thread.
    Private Sub UpdateStatus(ByVal label As ToolStripStatusLabel, ByVal text As String)
        Invoke(New MethodInvoker(Sub() label.Text = text))
    End Sub

    ''' <summary>
    ''' Called through Invoke for each result. DoEvents lets the form handle pending messages
    ''' between rows during long listings.
    ''' </summary>
    Private Sub AddItem(ByVal item As String, ByVal subitem As String)
        ListView1.Items.Add(item).SubItems.Add(subitem)
        Application.DoEvents()
    End Sub

    Private Sub ShowMessage(ByVal message As String)
        MessageBox.Show(Me, message, _
        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Restores the idle state after a scan. When called from the worker, it re-invokes itself on
    ''' the form thread and returns, so the body below runs only on the form thread.
    ''' </summary>
    Private Sub SearchEnded()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf SearchEnded))
            Exit Sub
        End If

        UpdateLabel("")

        ToolStripProgressBar1.Style = ProgressBarStyle.Blocks

        ' Delete and select buttons are enabled only when there are rows. Start and folder choice
        ' always come back, while Stop and Pause are disabled.
        If ListView1.Items.Count > 0 Then
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
            Button6.Enabled = True
        End If

        Button1.Enabled = True
        Button2.Enabled = True
        Button7.Enabled = False
        Button8.Enabled = False
        Timer1.Enabled = False

        If Language = "en" Then ToolStripStatusLabel1.Text = "Done"
        If Language = "it" Then ToolStripStatusLabel1.Text = "Fatto"

        ' Pairs with BeginUpdate in Button1_Click, so the collected rows are painted at once.
        ListView1.EndUpdate()
        ListView1.Enabled = True

    End Sub

    ' The Form Closing event
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A suspended thread is resumed first, because calling Abort on a suspended thread raises
        ' ThreadStateException in the caller.
        If SearchThread.IsAlive Then
            If (SearchThread.ThreadState And ThreadState.Suspended) = ThreadState.Suspended Then
                SearchThread.Resume()
            End If
            SearchThread.Abort()
        End If

        Dim innerSettingsIni As String

        ' Settings location: on major version 6 or later, when the program runs from under Program
        ' Files, the INI lives in the common application data folder, in a subfolder created here.
        ' Otherwise it sits next to the executable. Form1_Load builds the same path, and the two
        ' must stay in step.
        If System.Environment.OSVersion.Version.Major >= 6 Then

            If My.Application.Info.DirectoryPath.IndexOf(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) > -1 Then
                If Not Directory.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\Thumbs Remover") Then
                    Directory.CreateDirectory(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\Thumbs Remover\")
                End If
                innerSettingsIni = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\Thumbs Remover\settings.ini"
            Else
                innerSettingsIni = My.Application.Info.DirectoryPath + "\settings.ini"
            End If
        Else
            innerSettingsIni = My.Application.Info.DirectoryPath + "\settings.ini"
        End If


        ' Booleans are written as "True" or "False"; Form1_Load converts them back or compares
        ' them with "True".
        WritePrivateProfileString("Settings", "SaveXY", CheckBox1.Checked, innerSettingsIni)
        WritePrivateProfileString("Settings", "SaveHW", CheckBox3.Checked, innerSettingsIni)

        WritePrivateProfileString("Window", "WState", WindowState, innerSettingsIni)

        ' Only a normal window's bounds are saved. For a maximized or minimized window, the
        ' minimum size centred on the screen is stored instead. On a 1920x1080 screen with the
        ' 742x550 minimum, that is Top 265 and Left 589.
        If WindowState = FormWindowState.Normal Then
            WritePrivateProfileString("Window", "Top", Top, innerSettingsIni)
            WritePrivateProfileString("Window", "Left", Left, innerSettingsIni)
            WritePrivateProfileString("Window", "Height", Height, innerSettingsIni)
            WritePrivateProfileString("Window", "Width", Width, innerSettingsIni)
        Else
            WritePrivateProfileString("Window", "Top", CInt((My.Computer.Screen.Bounds.Height - MinimumSize.Height) / 2), innerSettingsIni)
            WritePrivateProfileString("Window", "Left", CInt((My.Computer.Screen.Bounds.Width - MinimumSize.Width) / 2), innerSettingsIni)
            WritePrivateProfileString("Window", "Height", MinimumSize.Height, innerSettingsIni)
            WritePrivateProfileString("Window", "Width", MinimumSize.Width, innerSettingsIni)
        End If

        WritePrivateProfileString("Settings", "Language", Language.ToString, innerSettingsIni)
        WritePrivateProfileString("Settings", "UseAero", CheckBox2.Checked, innerSettingsIni)

        WritePrivateProfileString("Settings", "SaveSF", CheckBox4.Checked, innerSettingsIni)

        ' Without this option checked, the root of the current drive is saved, for example "C:\"
        ' from "C:\Tools".
        If CheckBox4.Checked Then
            WritePrivateProfileString("Settings", "ScanFolder", SearchTextBox.Text, innerSettingsIni)
        Else
            WritePrivateProfileString("Settings", "ScanFolder", Strings.Left(Environment.CurrentDirectory, 3), innerSettingsIni)
        End If


        Application.DoEvents()
    End Sub

    ' The Form Opening event (with parameters handling and some settings managing)
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stays hidden while settings are applied, and is shown just before any
        ' command-line scan starts.
        Hide()

        ' Created unstarted so SearchThread is never Nothing. Setting ComboBox1.SelectedIndex
        ' below triggers ChangeLanguage, which reads SearchThread.IsAlive.
        SearchThread = New Thread(AddressOf DoSearch)

        Dim DefaultLanguage As String
        Dim innerSettingsIni As String

        ' Major and minor versions are joined as text and converted to a number: 5.1 gives 51, 6.1
        ' gives 61, and 10.0 gives 100. The Select Case below and ChangeLanguage match these
        ' codes.
        Dim WinVerNo As Integer = System.Environment.OSVersion.Version.Major.ToString() & System.Environment.OSVersion.Version.Minor.ToString()

        MinimumSize = New System.Drawing.Size(742, 550)

        Text = Application.ProductName

        Dim builderLang As System.Text.StringBuilder = New System.Text.StringBuilder(255)

        If System.Environment.OSVersion.Version.Major >= 6 Then
            If My.Application.Info.DirectoryPath.IndexOf(System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)) > -1 Then
                innerSettingsIni = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\Thumbs Remover\settings.ini"
            Else
                innerSettingsIni = My.Application.Info.DirectoryPath + "\settings.ini"
            End If
        Else
            innerSettingsIni = My.Application.Info.DirectoryPath + "\settings.ini"
        End If


        ' The parent culture drops the region, so it-IT and it-CH both give "it". Every other
        ' culture falls back to English.
        If My.Application.UICulture.Parent.ToString = "it" Then
            DefaultLanguage = "it"
        Else
            DefaultLanguage = "en"
        End If

        ' A stored Language key takes priority; the culture-based default is used only when the
        ' INI has no such key.
        GetPrivateProfileString("Settings", "Language", DefaultLanguage, builderLang, builderLang.Capacity, innerSettingsIni)
        Language = builderLang.ToString

        If Language = "en" Then ComboBox1.SelectedIndex = 0
        If Language = "it" Then ComboBox1.SelectedIndex = 1

        ' builderLang is reused for each read, and every call overwrites its contents. The text
        ' "True" or "False" is then converted to Boolean.
        GetPrivateProfileString("Settings", "SaveSF", True, builderLang, builderLang.Capacity, innerSettingsIni)

        Dim b As Boolean = builderLang.ToString
        If b Then
            CheckBox4.Checked = True

            Dim builderTxtBox As System.Text.StringBuilder = New System.Text.StringBuilder(1023)
            Dim tmpDevice As String

            ' The fallback scan path is the root of the current drive: "D:\Work" gives "D:\". A
            ' current directory that is already three characters long is used as it is.
            If Environment.CurrentDirectory.Length > 3 Then
                tmpDevice = Environment.CurrentDirectory.Remove(3)
            Else
                tmpDevice = Environment.CurrentDirectory
            End If

            GetPrivateProfileString("Settings", "ScanFolder", tmpDevice, builderTxtBox, builderTxtBox.Capacity, innerSettingsIni)

            ' A saved folder that no longer exists falls back to that drive root.
            If (Directory.Exists(builderTxtBox.ToString)) Then
                SearchTextBox.Text = builderTxtBox.ToString
            Else
                SearchTextBox.Text = tmpDevice
            End If
        Else
            CheckBox3.Checked = False
            SearchTextBox.Text = Strings.Left(Environment.CurrentDirectory, 3)
        End If

        ' StartDir is copied from the text box once here; the folder dialog and the command-line
        ' path below set both together.
        StartDir = SearchTextBox.Text

        GetPrivateProfileString("Settings", "SaveHW", True, builderLang, builderLang.Capacity, innerSettingsIni)
        b = builderLang.ToString

        If b Then
            CheckBox3.Checked = True

            ' Height and Width are read as text and converted by VB. The defaults are the minimum
            ' size, so missing keys give 742x550.
            GetPrivateProfileString("Window", "Height", MinimumSize.Height, builderLang, builderLang.Capacity, innerSettingsIni)
            Height = builderLang.ToString

            GetPrivateProfileString("Window", "Width", MinimumSize.Width, builderLang, builderLang.Capacity, innerSettingsIni)
            Width = builderLang.ToString

        Else
            CheckBox3.Checked = False
            Size = MinimumSize
        End If

        GetPrivateProfileString("Settings", "SaveXY", True, builderLang, builderLang.Capacity, innerSettingsIni)

        ' Unlike the other flags, this one is compared with the exact text "True", so any other
        ' stored value turns the option off.
        If builderLang.ToString = "True" Then

            CheckBox1.Checked = True
            ' A manual start position lets the stored Top and Left take effect. For a missing key,
            ' the default centres the window using the height and width just applied.
            StartPosition = FormStartPosition.Manual

            GetPrivateProfileString("Window", "Top", (My.Computer.Screen.Bounds.Height - Height) / 2, builderLang, builderLang.Capacity, innerSettingsIni)
            Top = builderLang.ToString

            GetPrivateProfileString("Window", "Left", (My.Computer.Screen.Bounds.Width - Width) / 2, builderLang, builderLang.Capacity, innerSettingsIni)
            Left = builderLang.ToString

            ' WState defaults to 0, the Normal window state.
            GetPrivateProfileString("Window", "WState", 0, builderLang, builderLang.Capacity, innerSettingsIni)
            WindowState = builderLang.ToString
        Else
            CheckBox1.Checked = False
            ' Without a saved position the window is centred: a 550-pixel-high window on a
            ' 1080-pixel screen gets Top 265.
            Me.Top = (My.Computer.Screen.Bounds.Height - Height) / 2
            Me.Left = (My.Computer.Screen.Bounds.Width - Width) / 2

        End If

        GetPrivateProfileString("Settings", "UseAero", True, builderLang, builderLang.Capacity, innerSettingsIni)

        ' Glass is applied only when the setting is on and Aero.IsAEROAvailable is true; the
        ' background picture is removed so the glass shows. CheckBox2_CheckedChanged toggles the
        ' same pair later.
        If builderLang.ToString = "True" And Aero.IsAEROAvailable Then
            PictureBox1.BackgroundImage = Nothing
            Aero.AeroGlassFX(Handle, 0, 0, 97, 0)
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        ' Where Aero is unavailable, the option cannot be changed at all.
        If Not Aero.IsAEROAvailable Then
            CheckBox2.Enabled = False
        End If

        ' Sets the allow/disallow preview menu items from the current registry setting. Codes 51
        ' and 52 read DisableThumbnailCache under the per-user Explorer Advanced key. A missing
        ' value counts as 0, meaning previews are stored, so only the disallow item is enabled.
        Select Case WinVerNo

            Case 51, 52

                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableThumbnailCache", 0) = 0 Then
                    DisableThumbsmenu.Enabled = True
                    EnableThumbsmenu.Enabled = False
                Else
                    DisableThumbsmenu.Enabled = False
                    EnableThumbsmenu.Enabled = True
                End If

                If Err.Number <> 0 Then
                    DisableThumbsmenu.Enabled = False
                    EnableThumbsmenu.Enabled = False
                End If

            ' For these codes, the per-user policy value DisableThumbsDBOnNetworkFolders is read
            ' instead. Under On Error Resume Next, a failed read leaves Err.Number set, and the
            ' check below then disables both items.
            Case 60, 61, 62, 63, 100

                On Error Resume Next

                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\Explorer", "DisableThumbsDBOnNetworkFolders", 0) = 0 Then
                    DisableThumbsmenu.Enabled = True
                    EnableThumbsmenu.Enabled = False
                Else
                    DisableThumbsmenu.Enabled = False
                    EnableThumbsmenu.Enabled = True
                End If

                If Err.Number <> 0 Then
                    DisableThumbsmenu.Enabled = False
                    EnableThumbsmenu.Enabled = False
                End If

            ' On any other version both preview items are disabled.
            Case Else
                DisableThumbsmenu.Enabled = False
                EnableThumbsmenu.Enabled = False
        End Select

        ' Explorer integration is detected by whether the per-user Directory shell key written by
        ' IntegrateMenu exists. The two menu items are always set opposite to each other.
        If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Classes\Directory\shell\Thumbs Remover", False) Is Nothing Then
            IntegrateMenu.Enabled = True
            DeintegrateMenu.Enabled = False
        Else
            IntegrateMenu.Enabled = False
            DeintegrateMenu.Enabled = True
        End If

        ' Called explicitly so every caption and status label is set even if ComboBox1 raised no
        ' change event.
        ChangeLanguage()

        Label31.Text = My.Application.Info.ProductName & " " & Application.ProductVersion
        Label33.Text = My.Application.Info.Copyright

        Show()

        Dim s As String
        ' A "scan:" argument, as written into the shell command by the Explorer integration,
        ' starts a scan at once. Remove(0, 6) drops the six characters "scan: ".
        For Each s In System.Environment.GetCommandLineArgs
            If s <> Application.ExecutablePath Then
                If s.IndexOf("scan:") > -1 Then
                    SearchTextBox.Text = s.Remove(0, 6)
                    ' A three-character value is a drive argument. Its third character is replaced
                    ' by a backslash, so the result is a root such as "C:\".
                    If Len(SearchTextBox.Text) = 3 Then SearchTextBox.Text = SearchTextBox.Text.Remove(2, 1) & "\"
                    StartDir = SearchTextBox.Text

                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button4.Enabled = False
                    Button5.Enabled = False
                    Button6.Enabled = False

                    ListView1.Items.Clear()

                    Button7.Enabled = True
                    Button8.Enabled = True

                    ToolStripProgressBar1.Style = ProgressBarStyle.Marquee

                    If Language = "it" Then
                        ToolStripStatusLabel1.Text = "Scansione.. "
                        ToolStripStatusLabel2.Text = "Files trovati: 0"
                        ToolStripStatusLabel3.Text = "Tempo impiegato: 0 secondi"
                        ToolStripStatusLabel4.Text = "Dimensione totale files: in calcolo"
                    End If

                    If Language = "en" Then
                        ToolStripStatusLabel1.Text = "Scanning.."
                        ToolStripStatusLabel2.Text = "Files found: 0"
                        ToolStripStatusLabel3.Text = "Time spent: 0 seconds"
                        ToolStripStatusLabel4.Text = "Total file size: calculating"
                    End If

                    ' Same preparation as Button1_Click. The new thread replaces the unstarted one
                    ' created at the top of this method.
                    SearchThread = New Thread(AddressOf DoSearch)
                    Timer1.Enabled = True
                    SearchThread.Start()
                End If
            End If
        Next
    End Sub

    ' The Choose Folder Button
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        ' The chosen folder goes into both the text box and StartDir; Cancel leaves both
        ' unchanged.
        FolderBrowserDialog1.ShowNewFolderButton = False

        If Language = "it" Then FolderBrowserDialog1.Description = "Selezionare la cartella o l'unità da cui iniziare la scansione:"
        If Language = "en" Then FolderBrowserDialog1.Description = "Select the folder of the drive from which to start the scan:"

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            SearchTextBox.Text = FolderBrowserDialog1.SelectedPath
            StartDir = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    ' The Delete Selected Button
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim ui As DialogResult

        ' With nothing checked, an error message is shown and no confirmation is asked.
        If ListView1.CheckedItems.Count = 0 Then
            If Language = "it" Then MessageBox.Show(Me, "Non è stato selezionato nessun file da eliminare.", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Language = "en" Then MessageBox.Show(Me, "You have not selected any file to delete.", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If

        If Language = "it" Then ui = MessageBox.Show(Me, "L'operazione di eliminazione non potrà essere annullata, si è sicuri di voler continuare?", _
        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Language = "en" Then ui = MessageBox.Show(Me, "You will not be able to undone the deletion operation, are you sure you want to continue?", _
        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

        If ui = Windows.Forms.DialogResult.No Then Exit Sub    ' Pressed NO

        ' The tab control is disabled so no other action can start while files are being deleted.
        TabControl1.Enabled = False

        ' The first checked row is handled and removed on each pass, so CheckedItems shrinks until
        ' it is empty. If the file is already gone, the row is simply removed.
        Do While ListView1.CheckedItems.Count <> 0
            ' On a failed delete, ErrGest shows the error and Resume Next continues after the
            ' failing statement. The row is still removed and the loop moves to the next one.
            On Error GoTo ErrGest

            If System.IO.File.Exists(ListView1.CheckedItems(0).Text & "\Thumbs.db") = True Then
                System.IO.File.Delete(ListView1.CheckedItems(0).Text & "\Thumbs.db")
            End If

            ListView1.CheckedItems(0).Remove()

        Loop

        ' Buttons that need rows are disabled once the list is empty.
        If ListView1.Items.Count = 0 Then
            Button3.Enabled = False
            Button4.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
        End If

        TabControl1.Enabled = True

        Exit Sub

ErrGest:

        MessageBox.Show(Me, Err.Description, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Resume Next
    End Sub

    ' The Delete All Button
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim ui As DialogResult

        If Language = "it" Then ui = MessageBox.Show(Me, "L'operazione di eliminazione non potrà essere annullata, si è sicuri di voler continuare?", _
        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Language = "en" Then ui = MessageBox.Show(Me, "You will not be able to undone this operation, are you sure you want to continue?", _
        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

        If ui = Windows.Forms.DialogResult.No Then Exit Sub    ' Pressed NO

        TabControl1.Enabled = False

        ' Every row's file is deleted. A failure is reported by ErrGest, Resume Next moves on to
        ' the next row, and afterwards the whole list is cleared either way.
        For Each item As ListViewItem In ListView1.Items
            On Error GoTo ErrGest
            If System.IO.File.Exists(item.Text & "\Thumbs.db") = True Then
                System.IO.File.Delete(item.Text & "\Thumbs.db")
            End If

        Next item

        ListView1.Items.Clear()

        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False

        TabControl1.Enabled = True

        Exit Sub

ErrGest:

        MessageBox.Show(Me, Err.Description, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Resume Next

    End Sub

    ' The Select All Button
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim i As Integer

        ' Checking every row lets "Delete selected" act on all of them; Button5 below unchecks
        ' them.
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = True
        Next i
    End Sub

    ' The Deselect All Button
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer

        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = False
        Next i
    End Sub

    ''' <summary>
    ''' Opens the product web page in the default browser, with the page chosen by language.
    ''' </summary>
    Private Sub ButtonXnet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonXnet.Click
        If Language = "it" Then Process.Start("http://it.vendorix.example/")
        If Language = "en" Then Process.Start("http://www.vendorix.example/")
    End Sub


    ''' <summary>
    ''' The page path includes the language code, so each language gets its own page.
    ''' </summary>
    Private Sub ButtonDonation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDonation.Click
        Process.Start("http://www.vendorix.example/" + Language + "/donation.htm")
    End Sub

    ''' <summary>
    ''' The update check runs on its own thread so the form stays responsive during the web request.
    ''' A new thread is created per click, and the button is disabled while it runs.
    ''' </summary>
    Private Sub ButtonUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdates.Click
        SearchUpdatesThread = New Thread(AddressOf SearchUpdatesThread1)
        SearchUpdatesThread.Start()
    End Sub

    Private Sub SearchUpdatesThread1()

        If Language = "en" Then SetButtonUpdates("Checking for updates..", False)
        If Language = "it" Then SetButtonUpdates("Controllo aggionamenti in corso..", False)

        ' Any failure from here on, such as no connection, jumps to ErrGest.
        On Error GoTo ErrGest

        Dim WebPath As String = "http://www.vendorix.example/updates/update.php?id=tr&version=" & My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.Revision
        Dim WebPathObj As HttpWebRequest = CType(WebRequest.Create(WebPath), HttpWebRequest)

        Dim response As WebResponse
        Dim responseStream As Stream
        Dim responseReader As StreamReader
        Dim responseHTML As String

        response = WebPathObj.GetResponse()
        responseStream = response.GetResponseStream()
        responseReader = New StreamReader(responseStream, System.Text.Encoding.UTF8)
        responseHTML = responseReader.ReadToEnd()

        responseReader.Close()
        responseStream.Close()

        Dim sayUpdt As DialogResult

        If Not responseHTML = "false" Then
            If Language = "en" Then sayUpdt = ShowOnForm("A new update is available for this software, do you want to download it now?" & vbLf & "You can install the update right after the download or later on.", _
            My.Application.Info.Title & " - new update available", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If Language = "it" Then sayUpdt = ShowOnForm("E' disponibile un nuovo aggiornamento per il programma, si desidera scaricarlo ora?" & vbLf & "Sarà possibile eseguire l'installazione dopo il download o in un altro momento.", _
            My.Application.Info.Title & " - nuovo aggiornamento disponibile", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If sayUpdt = Windows.Forms.DialogResult.Yes Then
                Dim updateUri As Uri = Nothing
                ' The reply is opened only when it parses as an absolute http or https URI;
                ' otherwise a Yes does nothing more.
                If Uri.TryCreate(responseHTML, UriKind.Absolute, updateUri) AndAlso (updateUri.Scheme = Uri.UriSchemeHttp OrElse updateUri.Scheme = Uri.UriSchemeHttps) Then
                    Process.Start(responseHTML)
                End If
            End If
        Else
            If Language = "en" Then ShowOnForm("No new update found, you are already using the latest version available.", _
            My.Application.Info.Title & " - no new update available", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If Language = "it" Then ShowOnForm("Nessun aggiornamento trovato, si sta già utilizzando l'ultima versione disponibile.", _
            My.Application.Info.Title & " - nessun nuovo aggiornamento disponibile", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Button text and state are restored on the form thread through SetButtonUpdates.
        If Language = "en" Then SetButtonUpdates("Check for updates online", True)
        If Language = "it" Then SetButtonUpdates("Cerca aggionamenti online", True)

        Exit Sub

' On error, the response is closed if one was received, the connection message is shown, and the
' button is re-enabled in the current language.
ErrGest:
        If response IsNot Nothing Then response.Close()

        If Language = "en" Then
            ShowOnForm("There was an error during the update search procedure, check that you are properly connected to Internet and then try again.", _
                                My.Application.Info.Title & " - connection error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SetButtonUpdates("Check for updates online", True)
        End If

        If Language = "it" Then ShowOnForm("Si è verificato un errore durante la procedura di ricerca degli" & vbLf & "aggiornamenti, controllare di essere connessi ad internet e" & vbLf & "riprovare in un secondo momento.", _
            My.Application.Info.Title & " - errore di connessione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        If Language = "it" Then SetButtonUpdates("Cerca aggionamenti online", True)
    End Sub

    ' The update check's thread sets its button and shows its messages on the form's own thread.
    Private Sub SetButtonUpdates(ByVal text As String, ByVal enabled As Boolean)
        ' When called from the update thread, it re-invokes itself on the form thread and returns.
        If InvokeRequired Then
            Invoke(New Action(Of String, Boolean)(AddressOf SetButtonUpdates), text, enabled)
            Exit Sub
        End If

        ButtonUpdates.Text = text
        ButtonUpdates.Enabled = enabled
    End Sub

    ''' <summary>
    ''' MessageBox wrapper for the update thread. Invoke runs the call on the form thread, waits for
    ''' the user and passes the DialogResult back, so the box is owned by the form.
    ''' </summary>
    Private Function ShowOnForm(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, _
                                Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
        If InvokeRequired Then
            Return Invoke(New Func(Of String, String, MessageBoxButtons, MessageBoxIcon, MessageBoxDefaultButton, DialogResult)(AddressOf ShowOnForm), _
                          text, caption, buttons, icon, defaultButton)
        End If

        Return MessageBox.Show(Me, text, caption, buttons, icon, defaultButton)
    End Function

    ''' <summary>
    ''' A left press on the header picture releases mouse capture and sends the form
    ''' WM_NCLBUTTONDOWN with HTCAPTION through DefWndProc. Windows then moves the window as if its
    ''' title bar were being dragged.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            PictureBox1.Capture = False
            Dim msg As Message = Message.Create(Handle, WM_NCLBUTTONDOWN, _
            CType(HTCAPTION, IntPtr), IntPtr.Zero)
            DefWndProc(msg)
        End If
    End Sub

    ''' <summary>
    ''' Stop: the worker is suspended while the confirmation is open, so it cannot finish or change
    ''' the list meanwhile. Yes sets StopOperation. The thread is resumed either way: with No the
    ''' scan carries on, and with Yes it ends at its next check and lists what it has.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        If SearchThread.IsAlive = True Then
            SearchThread.Suspend()

            ToolStripProgressBar1.Style = ProgressBarStyle.Blocks

            Dim txtAskStop As String

            If Language = "en" Then txtAskStop = "Are you sure you want to stop the current operation? Every file found up until now will be listed."
            If Language = "it" Then txtAskStop = "Si è sicuri di voler interrompere l'operazione attuale? I file fin ora trovati saranno visualizzati."

            Dim ui As DialogResult

            ui = MessageBox.Show(Me, txtAskStop, My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If ui = Windows.Forms.DialogResult.Yes Then StopOperation = True 'Pressed YES

            ToolStripProgressBar1.Style = ProgressBarStyle.Marquee

            SearchThread.Resume()
        End If
    End Sub

    ''' <summary>
    ''' Pause: suspends the worker and stops the timer. Button1 is enabled because its click resumes
    ''' a live thread.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If SearchThread.IsAlive = True Then

            SearchThread.Suspend()
            Timer1.Enabled = False
            Button1.Enabled = True
            Button8.Enabled = False

            ToolStripProgressBar1.Style = ProgressBarStyle.Blocks

            If Language = "it" Then ToolStripStatusLabel1.Text = "In pausa"
            If Language = "en" Then ToolStripStatusLabel1.Text = "Paused"

        End If
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The first column takes the list width minus 92 pixels, leaving that room for the size
        ' column: a 700-pixel list gives 608.
        ListView1.Columns(0).Width = ListView1.Width - 92
    End Sub

    ''' <summary>
    ''' Allows preview caching. On version 6 and later, ThumbsRemover_Helper.exe is started with the
    ''' "runas" verb, which asks for elevation, and this waits for it to exit. If the user declines,
    ''' Start throws Win32Exception and the method returns with the menus unchanged. On older
    ''' versions, DisableThumbnailCache is set to 0 directly in the per-user key.
    ''' </summary>
    Private Sub ConsentiAWindowsDiSalvareLeAnteprimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableThumbsmenu.Click

        If System.Environment.OSVersion.Version.Major >= 6 Then

            Dim myProcess As New Process
            myProcess.StartInfo.FileName = Application.StartupPath & "\ThumbsRemover_Helper.exe"
            myProcess.StartInfo.Arguments = "-enablethumbs"

            myProcess.StartInfo.Verb = "runas"
            myProcess.StartInfo.UseShellExecute = True
            Try
                myProcess.Start()
                myProcess.WaitForExit()
            Catch ex As Win32Exception
                Return
            End Try

        Else

            Dim editReg As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced\", True)
            editReg.SetValue("DisableThumbnailCache", 0)
            editReg.Close()

        End If

        DisableThumbsmenu.Enabled = True
        EnableThumbsmenu.Enabled = False

        If Language = "it" Then
            MessageBox.Show(Me, "Windows salverà nuovamente le anteprime nei files Thumbs.db.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Language = "en" Then
            MessageBox.Show(Me, "Windows will now save previews into Thumbs.db files.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the handler above, passing "-disablethumbs" to the helper or writing
    ''' DisableThumbnailCache as 1.
    ''' </summary>
    Private Sub VietaAWindowsDiSalvareLeAnteprimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisableThumbsmenu.Click

        If System.Environment.OSVersion.Version.Major >= 6 Then

            Dim myProcess As New Process
            myProcess.StartInfo.FileName = Application.StartupPath & "\ThumbsRemover_Helper.exe"
            myProcess.StartInfo.Arguments = "-disablethumbs"

            myProcess.StartInfo.Verb = "runas"
            myProcess.StartInfo.UseShellExecute = True
            Try
                myProcess.Start()
                myProcess.WaitForExit()
            Catch ex As Win32Exception
                Return
            End Try

        Else

            Dim editReg As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced\", True)
            editReg.SetValue("DisableThumbnailCache", 1)
            editReg.Close()

        End If

        DisableThumbsmenu.Enabled = False
        EnableThumbsmenu.Enabled = True

        If Language = "it" Then
            MessageBox.Show(Me, "Windows non salverà più le anteprime nei files Thumbs.db.", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If Language = "en" Then
            MessageBox.Show(Me, "Windows will no longer save previews into Thumbs.db files.", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Adds "Scan with" entries for folders and drives to the per-user Explorer context menus. The
    ''' command value quotes the executable path and passes "scan: %1", which Form1_Load parses into
    ''' a scan path.
    ''' </summary>
    Private Sub IntegraThumbsRemoverInEsploraRisorse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntegrateMenu.Click
        If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Classes\Directory\shell\Thumbs Remover", False) Is Nothing Then

            If Language = "it" Then
                With My.Computer.Registry
                    .CurrentUser.CreateSubKey("Software\Classes\Directory\shell\Thumbs Remover", RegistryKeyPermissionCheck.ReadWriteSubTree).SetValue("", "Scansiona con Thumbs Remover", RegistryValueKind.String)
                    .CurrentUser.CreateSubKey("Software\Classes\Directory\shell\Thumbs Remover\command", RegistryKeyPermissionCheck.ReadWriteSubTree).SetValue("", """" & Application.ExecutablePath & """ ""scan: %1""", RegistryValueKind.String)
                    .CurrentUser.CreateSubKey("Software\Classes\Drive\shell\Thumbs Remover", RegistryKeyPermissionCheck.ReadWriteSubTree).SetValue("", "Scansiona con Thumbs Remover", RegistryValueKind.String)
                End With
            End If

            If Language = "en" Then
                With My.Computer.Registry
                    .CurrentUser.CreateSubKey("Software\Classes\Directory\shell\Thumbs Remover", RegistryKeyPermissionCheck.ReadWriteSubTree).SetValue("", "Scan with Thumbs Remover", RegistryValueKind.String)
                    .CurrentUser.CreateSubKey("Software\Classes\Directory\shell\Thumbs Remover\command", RegistryKeyPermissionCheck.ReadWriteSubTree).SetValue("", """" & Application.ExecutablePath & """ ""scan: %1""", RegistryValueKind.String)
                    .CurrentUser.CreateSubKey("Software\Classes\Drive\shell\Thumbs Remover", RegistryKeyPermissionCheck.ReadWriteSubTree).SetValue("", "Scan with Thumbs Remover", RegistryValueKind.String)
                End With
            End If

            ' The drive command key is written outside the language branches, so it exists for
            ' both languages.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Classes\Drive\shell\Thumbs Remover\command", RegistryKeyPermissionCheck.ReadWriteSubTree).SetValue("", """" & Application.ExecutablePath & """ ""scan: %1""", RegistryValueKind.String)

            IntegrateMenu.Enabled = False
            DeintegrateMenu.Enabled = True

        Else
            ' The keys already exist, so only the menu items are brought in line.
            IntegrateMenu.Enabled = False
            DeintegrateMenu.Enabled = True
        End If

    End Sub

    Private Sub DeintegrateThumbsRemoverInEsploraRisorse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeintegrateMenu.Click
        If My.Computer.Registry.CurrentUser.OpenSubKey("Software\Classes\Directory\shell\Thumbs Remover", False) Is Nothing Then
            IntegrateMenu.Enabled = True
            DeintegrateMenu.Enabled = False
        Else
            ' Each command subkey is deleted before its parent, because DeleteSubKey fails on a
            ' key that still has subkeys. Passing False means a missing key raises no exception.
            With My.Computer.Registry
                .CurrentUser.DeleteSubKey("Software\Classes\Directory\shell\Thumbs Remover\command", False)
                .CurrentUser.DeleteSubKey("Software\Classes\Directory\shell\Thumbs Remover", False)
                .CurrentUser.DeleteSubKey("Software\Classes\Drive\shell\Thumbs Remover\command", False)
                .CurrentUser.DeleteSubKey("Software\Classes\Drive\shell\Thumbs Remover", False)
            End With

            IntegrateMenu.Enabled = True
            DeintegrateMenu.Enabled = False
        End If
    End Sub

    Private Sub ButtonOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOptions.Click

        ' Opens the options menu just below the button.
        ContextMenuStrip1.Show(ButtonOptions, New System.Drawing.Point(0, ButtonOptions.Height))

    End Sub

    ''' <summary>
    ''' Rewrites every caption in the current language and rebuilds the status bar from state. It
    ''' shows Ready before any timing, Finished after one, Scanning while the worker is alive, and
    ''' Paused when its state is exactly Background plus Suspended. Version codes 62 to 64 use the
    ''' "File Explorer" name.
    ''' </summary>
    Private Sub ChangeLanguage()

        Dim WinVerNo As Integer

        WinVerNo = System.Environment.OSVersion.Version.Major.ToString() & System.Environment.OSVersion.Version.Minor.ToString()

        If Language = "en" Then

            TabPage1.Text = "Scan & remove"
            TabPage4.Text = "Settings"
            TabPage2.Text = "About Thumbs Remover"

            Button1.Text = "Start"
            Button8.Text = "Pause"
            Button7.Text = "Stop"
            Button2.Text = "Select folder or drive"
            Button3.Text = "Delete selected files"
            Button4.Text = "Delete all files found"
            Button6.Text = "Select all files"
            Button5.Text = "Deselect all files"

            EnableThumbsmenu.Text = "Allow Windows to save previews"
            DisableThumbsmenu.Text = "Do not allow Windows to save previews"

            Select Case WinVerNo
                Case 62, 63, 64

                    IntegrateMenu.Text = "Integrate Thumbs Remover into File Explorer"
                    DeintegrateMenu.Text = "Remove integration of Thumbs Remover from File Explorer"

                Case Else

                    IntegrateMenu.Text = "Integrate Thumbs Remover into Windows Explorer"
                    DeintegrateMenu.Text = "Remove integration of Thumbs Remover from Windows Explorer"

            End Select

            If TimeSpent = 0 Then
                ToolStripStatusLabel1.Text = "Ready"
            Else
                ToolStripStatusLabel1.Text = "Finished"
            End If

            ' The state is compared for equality rather than tested as a flag, so only a suspended
            ' background thread with no other state bits shows Paused.
            If SearchThread.IsAlive Then
                ToolStripStatusLabel1.Text = "Scanning.."
                If SearchThread.ThreadState = (ThreadState.Background Or ThreadState.Suspended) Then ToolStripStatusLabel1.Text = "Paused"
            End If

            ToolStripStatusLabel2.Text = "Files found: " & FilesFound

            If TimeSpent = 0 Then
                ToolStripStatusLabel3.Text = "Time spent: 0 seconds"
            Else
                ToolStripStatusLabel3.Text = "Time spent: " & TimeSpent & " seconds"
            End If

            ' While a scan is alive the total size is not yet known, so "..." is shown.
            If SearchThread.IsAlive Then
                ToolStripStatusLabel4.Text = "Total files size: ..."
            Else
                If FilesKB > 1024 Then
                    ToolStripStatusLabel4.Text = "Total files size: " & Format((FilesKB / 1024), "##,##0.00") + " MB"
                Else
                    ToolStripStatusLabel4.Text = "Total files size: " & Format(FilesKB, "##,##0.00") + " KB"
                End If
            End If

            ToolTip1.SetToolTip(ButtonOptions, "Advanced options")

            ListView1.Columns(0).Text = "File path"
            ListView1.Columns(1).Text = "Size"

            GroupBox1.Text = "Starting scan path (subfolders included in the process)"
            GroupBox2.Text = "Deleting operations"
            GroupBox3.Text = "Selecting operations"
            GroupBox6.Text = "Change language"
            GroupBox7.Text = "Preferences"

            CheckBox1.Text = "Save the position of the window when closing"
            CheckBox2.Text = "Extends Windows themed frame borders"
            CheckBox3.Text = "Save window size when closing"
            CheckBox4.Text = "Save the starting scan path"

            LabelLang1.Text = "Select the language in which you want to see menus and messages in Thumbs Remover; the new setting will be applied immediately."

            ButtonSupport.Text = "Contacts and support"
            ButtonXnet.Text = "Vendorix on the web"
            ButtonDonation.Text = "Help us with a donation"
            ButtonUpdates.Text = "Check for updates online"


        End If

        If Language = "it" Then

            TabPage1.Text = "Scansiona e rimuovi"
            TabPage4.Text = "Impostazioni"
            TabPage2.Text = "Informazioni su Thumbs Remover"

            Button1.Text = "Avvia"
            Button8.Text = "Pausa"
            Button7.Text = "Ferma"
            Button2.Text = "Seleziona cartella o unità"
            Button3.Text = "Elimina i files selezionati"
            Button4.Text = "Elimina tutti i files trovati"
            Button6.Text = "Seleziona tutti i files"
            Button5.Text = "Deseleziona tutti i files"

            EnableThumbsmenu.Text = "Consenti a Windows di salvare le anteprime"
            DisableThumbsmenu.Text = "Vieta a Windows di salvare le anteprime"

            Select Case WinVerNo
                Case 62, 63, 64

                    IntegrateMenu.Text = "Integra Thumbs Remover in File Explorer (Esplora risorse)"
                    DeintegrateMenu.Text = "Rimuovi integrazione da File Explorer (Esplora risorse)"

                Case 60, 61

                    IntegrateMenu.Text = "Integra Thumbs Remover in Windows Explorer (Esplora risorse)"
                    DeintegrateMenu.Text = "Rimuovi integrazione da Windows Explorer (Esplora risorse)"

                Case Else

                    IntegrateMenu.Text = "Integra Thumbs Remover in Esplora risorse"
                    DeintegrateMenu.Text = "Rimuovi integrazione da Esplora risorse"

            End Select

            If TimeSpent = 0 Then
                ToolStripStatusLabel1.Text = "Pronto"
            Else
                ToolStripStatusLabel1.Text = "Finito"
            End If

            If SearchThread.IsAlive Then
                ToolStripStatusLabel1.Text = "Scansione.."
                If SearchThread.ThreadState = (ThreadState.Background Or ThreadState.Suspended) Then ToolStripStatusLabel1.Text = "In pausa"
            End If

            ToolStripStatusLabel2.Text = "Files trovati: " & FilesFound

            If TimeSpent = 0 Then
                ToolStripStatusLabel3.Text = "Tempo impiegato: 0 secondi"
            Else
                ToolStripStatusLabel3.Text = "Tempo impiegato: " & TimeSpent & " secondi"
            End If

            If SearchThread.IsAlive Then
                ToolStripStatusLabel4.Text = "Dimensione totale files: ..."
            Else

                If FilesKB > 1024 Then
                    ToolStripStatusLabel4.Text = "Dimensione totale files: " & Format((FilesKB / 1024), "##,##0.00") + " MB"
                Else
                    ToolStripStatusLabel4.Text = "Dimensione totale files: " & Format(FilesKB, "##,##0.00") + " KB"
                End If
            End If

            ToolTip1.SetToolTip(ButtonOptions, "Opzioni avanzate")

            ListView1.Columns(0).Text = "Percorso file"
            ListView1.Columns(1).Text = "Dimensione"

            GroupBox1.Text = "Percorso iniziale di scansione (verranno scansionate anche le sue sottocartelle)"
            GroupBox2.Text = "Operazioni di eliminazione"
            GroupBox3.Text = "Operazioni di selezione"
            GroupBox6.Text = "Cambia lingua"
            GroupBox7.Text = "Preferenze"

            CheckBox1.Text = "Salva posizione finestra alla chiusura"
            CheckBox2.Text = "Estendi il bordo stilizzato all'interno della finestra"
            CheckBox3.Text = "Salva dimensione finestra alla chiusura"
            CheckBox4.Text = "Salva il percorso iniziale di scansione"

            LabelLang1.Text = "Selezionare la lingua in cui visualizzare il testo dei menu e i messaggi in Thumbs Remover, la nuova impostazione verrà applicata immediatamente."

            ButtonSupport.Text = "Contatti e supporto"
            ButtonXnet.Text = "Vendorix nel web"
            ButtonDonation.Text = "Aiutaci con una donazione"
            ButtonUpdates.Text = "Cerca aggiornamenti online"

        End If

    End Sub

    ''' <summary>
    ''' Index 0 is English and index 1 Italian. Form1_Load selects the index from the stored
    ''' language, which also runs this handler.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then Language = "en"
        If ComboBox1.SelectedIndex = 1 Then Language = "it"

        ChangeLanguage()

    End Sub

    ''' <summary>
    ''' Turns the glass on only when Aero.IsAEROAvailable is true. Otherwise the background picture
    ''' is restored and AeroGlassFX is called with all zero values.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Application.DoEvents()
        If CheckBox2.Checked = True And Aero.IsAEROAvailable Then
            PictureBox1.BackgroundImage = Nothing
            Aero.AeroGlassFX(Handle, 0, 0, 97, 0)
        Else
            PictureBox1.BackgroundImage = My.Resources.background
            Aero.AeroGlassFX(Handle, 0, 0, 0, 0)
        End If


    End Sub

    ''' <summary>
    ''' Counts only while the worker is alive, so a finished scan adds no time; Pause also stops the
    ''' timer itself.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If SearchThread.IsAlive Then
            TimeSpent = TimeSpent + 1

            If Language = "it" Then ToolStripStatusLabel3.Text = "Tempo impiegato: " & TimeSpent & " secondi"
            If Language = "en" Then ToolStripStatusLabel3.Text = "Time spent: " & TimeSpent & " seconds"

        End If
    End Sub

    Private Sub ButtonSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSupport.Click
        ' The support page path includes the language code.
        Process.Start("http://www.vendorix.example/" + Language + "/support.htm")
    End Sub

    Private Sub TabControl1_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Switching tabs is cancelled while a scan thread is alive, including while it is paused.
        If SearchThread.IsAlive Then e.Cancel = True
    End Sub
End Class
