Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the program's folders at the test output, where the build put Sample.dat, as
''' StartupModule and MainForm.LoadDataFile do for the program's own folder.
''' </summary>
Friend Module Bank
    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(Bank).Assembly.Location)
    Private opened As Boolean

    Public Sub Open()
        If opened Then Return
        opened = True
        debugLog.isDebug = True
        Config.AppFolder = Folder
        Config.ImageFolder = Folder & "\Images"
        Config.DataFile = Path.Combine(Folder, "Sample.dat")
        LicenseManager.GroupHash = DataManager.DataHeader.GetConstantByName("GSPPCHASH").ConstValue
        StateManager.PrepareState.PercentSuccess = 70
        Options(TestMode.Learning, 1)
    End Sub

    ''' <summary>Fresh options as the wizard leaves them, with the lists the program wraps.</summary>
    Public Function Options(ByVal mode As TestMode, ByVal ParamArray chapters() As Integer) As TestOption
        Open()
        Dim opt As New TestOption
        opt.Mode = mode
        opt.SelectChapters = chapters.Select(Function(c) DataManager.DataHeader.GetChapter(c)).ToList()
        StateManager.PrepareState.TestOpt = opt
        Config.FavoriteQuestions = New TriggerList(opt.FavoriteQuestionsList)
        Config.SuppressedMessages = New TriggerList(opt.SuppressedMessagesList)
        Return opt
    End Function

    ''' <summary>Loads the session as the wizard's last step does.</summary>
    Public Function Load(ByVal mode As TestMode, ByVal ParamArray chapters() As Integer) As TestOption
        Dim opt As TestOption = Options(mode, chapters)
        StateManager.LoadTestData()
        Return opt
    End Function

    ''' <summary>Raises a control's event the way a tap does, through its protected On... method.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>Taps a control with the stylus: the button-down and button-up messages it gets.</summary>
    Public Sub Tap(ByVal target As Control)
        Dim wndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each msg As Integer In {&H201, &H202}
            If target.IsDisposed Then Exit For
            wndProc.Invoke(target, New Object() {Message.Create(target.Handle, msg, New IntPtr(1), New IntPtr((5 << 16) Or 5))})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs a step that opens modal forms, closing each that picks chooses as the user does, from a
    ''' timer started before the step; returns how many it closed.
    ''' </summary>
    Public Function ClosingEach(ByVal picks As Func(Of Form, Boolean), ByVal [step] As Action) As Integer
        Dim closed As Integer = 0
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms.Cast(Of Form)().Where(picks).ToList()
                                        closed += 1
                                        open.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            [step]()
        Finally
            closer.Stop()
        End Try
        Return closed
    End Function

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Public Function Current(ByVal form As UI.TestForm) As Question
        Return CType(Field(form, "curQuestion"), Question)
    End Function

    ''' <summary>The program's log.txt in a folder, the test output by default, read while it is open.</summary>
    Public Function LogText(Optional ByVal logFolder As String = Nothing) As String
        Dim log As String = Path.Combine(If(logFolder, Folder), "log.txt")
        Using reader As New StreamReader(New FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd()
        End Using
    End Function
End Module
