' Starts the application: it finds the application and data folders, logs device and screen
' details, checks that at least one .dat file exists, loads saved test options from cfg.xml, and
' then runs MainForm. Folder discovery fills Config.DatFolders, which GetAllDataFiles counts.
' ReadTestOption fills StateManager's test options and the trigger lists built from them. Any
' exception raised inside the main Try block is logged and shown in a message box, and Main
' returns 0 either way.
Imports System.IO
Imports System.Reflection
Imports System.Diagnostics.Debug
Imports System.Windows.Forms
Imports OpenNETCF.Diagnostics
Imports GroundSchool.BizLayer

Module StartupModule
    Public ConfigFilePath As String

    ''' <summary>
    ''' Ratio of the screen width to 240 pixels, so a 480-pixel-wide screen gives 2.0 and a
    ''' 240-pixel one gives 1.0.
    ''' </summary>
    Public screenResolutionRatio2qVga As Double = OpenNETCF.Windows.Forms.SystemInformation2.PrimaryMonitorSize.Width / 240

    ''' <summary>
    ''' Shared by every call to Pause, which resets it each time.
    ''' </summary>
    Private sw As New OpenNETCF.Diagnostics.Stopwatch
    Public Function Main(ByVal CmdArgs() As String) As Integer
        ConfigPathsInit()

        ' Debug logging is on only when a debug.txt file exists in the application folder, so
        ' ConfigPathsInit must run before this to set AppFolder.
        debugLog.isDebug = System.IO.File.Exists(Config.AppFolder & "\debug.txt")

        Try
            debugLog.Clear()
            debugLog.Add2Log("GroundSchool for Pocket PC version:" & [Assembly].GetExecutingAssembly.GetName.Version.ToString, "main")
            debugLog.Add2Log("app.folder:" & Config.AppFolder, "main")

            debugLog.Add2Log("OS info:" & OpenNETCF.Environment2.OSVersion.Platform.ToString() & " " & OpenNETCF.Environment2.OSVersion.Version.ToString() & "(" & OpenNETCF.Environment2.WorkingSet.ToString & ")", "main")

            debugLog.Add2Log("WorkingArea.Height:" & OpenNETCF.Windows.Forms.SystemInformation2.WorkingArea.Height.ToString(), "main")
            debugLog.Add2Log("HorizontalScrollBarArrowWidth:" & OpenNETCF.Windows.Forms.SystemInformation2.HorizontalScrollBarArrowWidth.ToString(), "main")
            debugLog.Add2Log("PrimaryMonitorSize.Width:" & OpenNETCF.Windows.Forms.SystemInformation2.PrimaryMonitorSize.Width.ToString(), "main")
            debugLog.Add2Log("PrimaryMonitorSize.Height:" & OpenNETCF.Windows.Forms.SystemInformation2.PrimaryMonitorSize.Height.ToString(), "main")
            debugLog.Add2Log("VerticalScrollBarWidth:" & OpenNETCF.Windows.Forms.SystemInformation2.VerticalScrollBarWidth.ToString(), "main")
            debugLog.Add2Log("WorkingArea.Width:" & OpenNETCF.Windows.Forms.SystemInformation2.WorkingArea.Width.ToString(), "main")
            debugLog.Add2Log("WorkingArea.Height:" & OpenNETCF.Windows.Forms.SystemInformation2.WorkingArea.Height.ToString(), "main")

            ' Throws when no .dat file is found; Application.Run is then skipped, and the generic
            ' catch below reports the error.
            LoadConfig()

            ConfigFilePath = Path.Combine(Config.AppFolder, "cfg.xml")
            ReadTestOption(ConfigFilePath)

            ' Blocks until the main form closes.
            Application.Run(New MainForm)

        Catch ex As System.OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try

        Return 0
    End Function

    Private Sub addDatFolder2List(ByVal folderPath)
        ' Skips folders that don't exist and paths already listed, because ConfigPathsInit runs
        ' twice (from Main and from LoadConfig).
        If Directory.Exists(folderPath) AndAlso Not Config.DatFolders.Contains(folderPath) Then
            Config.DatFolders.Add(folderPath)
            debugLog.Add2Log("adding possible dat folder " + folderPath, "startup")
        End If
    End Sub

    Private Sub ConfigPathsInit()
        'find out the path of groundschool
        Config.AppFolder = Path.GetDirectoryName([Assembly].GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
        Config.ImageFolder = Config.AppFolder & "\Images"

        addDatFolder2List(Config.AppFolder)

        Try
            ' Only the top-level folders of the root are scanned, and only those marked Temporary
            ' are searched for GroundSchool or GS subfolders.
            Dim root As New DirectoryInfo("\")

            Dim sInitWorkDir As String = ""
            'Get all folders within the folder specified.
            For Each oFolder As DirectoryInfo In root.GetDirectories()
                'Test the Attributes of the current folder to see if it is a temporary folder.
                If (oFolder.Attributes And FileAttributes.Temporary) Then

                    ' These paths keep a trailing backslash, unlike the application folder entry.
                    sInitWorkDir = oFolder.FullName & "\GroundSchool\"
                    If Directory.Exists(sInitWorkDir) Then
                        addDatFolder2List(sInitWorkDir)
                    End If

                    sInitWorkDir = oFolder.FullName & "\GS\"
                    If Directory.Exists(sInitWorkDir) Then
                        addDatFolder2List(sInitWorkDir)
                    End If
                End If
            Next oFolder
        Catch ex As System.OutOfMemoryException
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory.")
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            MessageBox.Show("Error : " & CommonFunctions.UnknownExceptionMessage(ex))
        End Try
    End Sub

    Private Sub LoadConfig()
        'Check Config Files
        'Check Data File
        ConfigPathsInit()
        ' Zero means that no registered folder holds a .dat file, so there is nothing to load.
        If GetAllDataFiles() = 0 Then
            Throw New loggedException("Data file not found.")
        End If
    End Sub

    Private Function GetAllDataFiles() As Integer
        Dim dataFilesNum As Integer = 0
        For Each datFolder As String In Config.DatFolders
            ' Only the top level of each folder is searched, not its subfolders.
            dataFilesNum = dataFilesNum + Directory.GetFiles(datFolder, "*.dat").Length
        Next

        Return dataFilesNum
    End Function

    Private Sub ReadTestOption(ByVal fileName As String)
        ' Reads the specified XML file and builds an appropriate object
        ' representing the data

        Dim str As String
        Dim reader As StreamReader

        ' A missing or unreadable file, or XML that fails to deserialize, lands in the catch and
        ' leaves default test options, so TestOpt is set on every path.
        Try
            reader = File.OpenText(fileName)
            str = reader.ReadToEnd()
            reader.Close()
            StateManager.PrepareState.TestOpt = CType(XmlUtils.DeSerializeXmlFile(fileName, GetType(TestOption)), TestOption)
        Catch
            StateManager.PrepareState.TestOpt = New TestOption
        End Try
        ' Both trigger lists are built from the lists held by the test options that were just
        ' loaded or created.
        Config.FavoriteQuestions = New TriggerList(StateManager.PrepareState.TestOpt.FavoriteQuestionsList)
        Config.SuppressedMessages = New TriggerList(StateManager.PrepareState.TestOpt.SuppressedMessagesList)

    End Sub

    ''' <summary>
    ''' Writes the current test options in the XML form that ReadTestOption reads back at the next
    ''' start.
    ''' </summary>
    Public Sub SaveTestOption(ByVal filename As String)
        XmlUtils.Serialize2XmlFile(filename, StateManager.PrepareState.TestOpt)
    End Sub

    ''' <summary>
    ''' Waits while pumping messages so the UI keeps responding; Pause(500) returns once the
    ''' stopwatch passes 500 ms, since elapsed time must strictly exceed value.
    ''' </summary>
    Public Sub Pause(ByVal value As Integer)

        sw.Reset()
        sw.Start()
        While True
            Application.DoEvents()
            If sw.ElapsedMilliseconds > value Then
                sw.Stop()
                Exit Sub
            End If
        End While
    End Sub
End Module
