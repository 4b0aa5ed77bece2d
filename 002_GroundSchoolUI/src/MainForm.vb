' Drives the start screen. On load it gathers .dat files from the configured folders, then either
' hands the choice to a selection dialog when there are several or loads the single file directly,
' and fills in the license banner, export date, test-name image and version label. LoadDataFile
' takes the license hash and passing percentage from the data header, and formPrepare then shows
' them on screen. A one-shot timer sets the loaded flag after load, and until it fires the unlock
' picture ignores clicks. On close the data source is closed and the test options are saved.
Imports System.Reflection

Partial Public Class MainForm

    ''' <summary>
    ''' Created on the first start click and kept, so later clicks reuse the same preparation
    ''' dialog, which gets this form as a back-reference.
    ''' </summary>
    Private frmPrepare As PrepareTestForm = Nothing
    ''' <summary>
    ''' Refers to a form only while ShowTest is inside ShowDialog. It is set back to Nothing once
    ''' the form is disposed.
    ''' </summary>
    Private frmTest As TestForm = Nothing
    Private cfgFile As String
    ''' <summary>
    ''' Stays False until the first timer tick after load. picUnlock_Click checks it.
    ''' </summary>
    Private loaded As Boolean = False

    ''' <summary>
    ''' An empty question list shows a message and opens no form. Otherwise each call creates, shows
    ''' modally, disposes and clears a fresh test form, so no test dialog lives on between runs.
    ''' </summary>
    Public Sub ShowTest()
        If StateManager.TestState.QuestionList.Count = 0 Then
            MessageBox.Show("Total questions for test is 0. Please select other category or register the software to get all questions.")
            Exit Sub
        End If
        frmTest = New TestForm
        frmTest.ShowDialog()
        frmTest.Dispose()
        frmTest = Nothing
    End Sub

    ''' <summary>
    ''' Handles clicks on both the test-name picture and the start button. Out-of-memory errors are
    ''' caught first so the user gets the soft-reset hint; any other error is logged and shown as a
    ''' generic message.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTestName.Click, b3_Start.Click
        Try
            If frmPrepare Is Nothing Then
                frmPrepare = New PrepareTestForm
                frmPrepare.mainForm = Me
            End If
            If frmPrepare.ShowDialog() = DialogResult.Yes Then

            End If
        Catch oException As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(oException), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub


    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Filled in MainForm_Load, sorted by file name across all folders. It is public, and the
    ''' selection form is handed this form.
    ''' </summary>
    Public datFiles() As System.IO.FileInfo
    ''' <summary>
    ''' Created on the first help click and reused after that.
    ''' </summary>
    Private _frmHelp As UI.frmHelp

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Show()
        debugLog.Add2Log("start load", "main form")
        datFiles = GetAllDataFiles()
        ' More than one file goes to the selection dialog, and any result other than OK closes the
        ' form. Exactly one file is loaded, and the screen is prepared only if loading succeeds.
        ' With zero files the screen is left unprepared.
        If datFiles.Length > 1 Then
            Dim sfForm As New UI.SelectDataFileForm(Me)
            If sfForm.ShowDialog <> DialogResult.OK Then Me.Close()
        ElseIf datFiles.Length = 1 Then
            If LoadDataFile(datFiles(0).FullName) Then
                formPrepare()
                debugLog.Add2Log("main form prepared", "SelectDataFileForm")
            End If
        End If
        ' The timer starts in every branch, including after Close was requested.
        timer_EnableControls.Enabled = True
        debugLog.Add2Log("finish load", "main form")
    End Sub

    ''' <summary>
    ''' Shows image index 0 for Registered mode and index 1 for any other mode.
    ''' </summary>
    Public Sub registredBannerUpdate()
        debugLog.Add2Log("registered image: checking", "mainForm")
        If LicenseManager.Registered = LicenseManager.RegisteredMode.Registered Then
            Me.picUnlock.Image = imgListLicense.Images(0)
        Else
            Me.picUnlock.Image = imgListLicense.Images(1)
        End If
        debugLog.Add2Log("registered image: selected", "mainForm")
    End Sub

    Public Shared Function AppVersionString() As String
        Dim Ver As Version = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
        Return Ver.ToString()
    End Function

    ''' <summary>
    ''' Config.DataFile is assigned before any header read. If reading the header or the GSPPCHASH
    ''' constant throws, the user sees a message and the function returns False, so MainForm_Load
    ''' skips formPrepare.
    ''' </summary>
    Public Function LoadDataFile(ByVal filePath As String) As Boolean
        debugLog.Add2Log("loading " & filePath, "LoadDataFile")
        Config.DataFile = filePath
        Try
            debugLog.Add2Log("data info: loading", "SelectDataFileForm")
            Dim info As GroundSchool.DAL.DataInfo = DataManager.DataHeader
            debugLog.Add2Log("data info: loaded", "SelectDataFileForm")
            LicenseManager.GroupHash = DataManager.DataHeader.GetConstantByName("GSPPCHASH").ConstValue
            debugLog.Add2Log("hash extracted", "SelectDataFileForm")
            Try
                ' A missing or non-numeric PASSINGPERCENTAGE falls back to 70; for example "abc"
                ' gives 70. This inner catch stops that one failure from rejecting the whole file.
                StateManager.PrepareState.PercentSuccess = Integer.Parse(DataManager.DataHeader.GetConstantByName("PASSINGPERCENTAGE").ConstValue)
            Catch
                StateManager.PrepareState.PercentSuccess = 70
            End Try
            debugLog.Add2Log("percentage extracted", "SelectDataFileForm")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MsgBox("Can't load, probably corrupt dat file.", MsgBoxStyle.Critical)
            debugLog.Add2Log("Error: " & debugLog.GenerateExceptionInfo(ex), "Application load(SFFrm)")
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Any failure here closes the main form. LoadTestName handles its own errors, so those only
    ''' show a message.
    ''' </summary>
    Public Sub formPrepare()
        Try
            registredBannerUpdate()

            LoadTestName()

            Me.tlabVersion.Text = "v " & MainForm.AppVersionString

            debugLog.Add2Log("test loaded", "mainForm")
            Cursor.Current = Cursors.Default
        Catch oException As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(oException), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
            Me.Close()
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
            Me.Close()
        End Try
    End Sub

    Private Sub LoadTestName()
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Format gives an abbreviated month name, a two-digit day and a four-digit year.
            tlabDBDate.Text = DataManager.DataHeader.ExportTime.ToString("MMM dd, yyyy")
            Dim data() As Byte = DataManager.DataHeader.TestNameImg
            ' A missing or empty image leaves picTestName unchanged. The Finally still restores
            ' the cursor on this early exit.
            If data Is Nothing OrElse data.Length = 0 Then Exit Sub
            debugLog.Add2Log("test image: loading", "mainForm")
            ' The stream is not disposed, because a Bitmap built from a stream needs that stream
            ' for as long as the bitmap lives.
            Dim ms As New System.IO.MemoryStream(DataManager.DataHeader.TestNameImg)
            debugLog.Add2Log("test image: loaded", "mainForm")
            Dim bmp As New Bitmap(ms)
            Me.picTestName.Image = bmp
            Me.picTestName.Visible = True
            debugLog.Add2Log("test image: showed", "mainForm")
        Catch oException As OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(oException), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub picUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picUnlock.Click
        ' Clicks are ignored before the timer has set loaded and when the license is already
        ' registered. After the unlock form returns, the banner is refreshed so any change in
        ' registration shows.
        If Not loaded Or LicenseManager.Registered = LicenseManager.RegisteredMode.Registered Then Exit Sub
        'show window for unlock
        Cursor.Current = Cursors.WaitCursor
        UnlockForm.ShowUnlockForm()
        registredBannerUpdate()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub MainForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        DataManager.Close()
        StartupModule.SaveTestOption(StartupModule.ConfigFilePath)
    End Sub

    Private Sub LoadConfig()
        ' The application folder is taken from the path of the first module of the executing
        ' assembly.
        Config.AppFolder = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
        Config.ImageFolder = Config.AppFolder & "\Images"
        Dim datFiles() As System.IO.FileInfo = GetAllDataFiles()
        ' Throws when no .dat file exists. Otherwise only the file name, not the full path, of the
        ' alphabetically first file is stored.
        If GetAllDataFiles.Length = 0 Then Throw New Exception("Data file not found.")
        Config.DataFile = datFiles(0).Name
    End Sub

    Private Function compareByName(ByVal x As System.IO.FileInfo, ByVal y As System.IO.FileInfo) As Integer
        ' String.CompareTo compares using the current culture, so "a.dat" sorts before "B.dat".
        Return x.Name.CompareTo(y.Name)
    End Function

    Private Function GetAllDataFiles() As System.IO.FileInfo()
        Dim files As List(Of IO.FileInfo) = New List(Of IO.FileInfo)
        ' A folder listed in Config.DatFolders that does not exist makes GetFiles throw. Files
        ' with the same name in different folders are all kept, and since List.Sort is unstable
        ' their relative order is not fixed.
        For Each sFolder As String In Config.DatFolders
            Dim oFolder As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(sFolder)
            files.AddRange(oFolder.GetFiles("*.dat"))
        Next
        files.Sort(AddressOf compareByName)
        Return files.ToArray()
    End Function

    Private Sub timer_EnableControls_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_EnableControls.Tick
        loaded = True
        ' Disables itself on the first tick, so loaded is set once and the timer stops.
        timer_EnableControls.Enabled = False
    End Sub

    Private Sub b3_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b3_help.Click
        ' The wait cursor covers only the help form's construction.
        Cursor.Current = Cursors.WaitCursor
        If _frmHelp Is Nothing Then _frmHelp = New frmHelp
        Cursor.Current = Cursors.Default
        _frmHelp.ShowDialog()
    End Sub
End Class
