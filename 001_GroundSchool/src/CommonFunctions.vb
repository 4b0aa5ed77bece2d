' Shared helpers for the app: folder paths next to the executing assembly, message text,
' IComparable Max/Min, character filters for numeric input and for the pipe-delimited save format,
' and file reading and writing. Text going into storage passes through FilterSavingChars, which
' turns line breaks into "~". ReplaceControlChars turns "~" back into CRLF when the text is read.
' When a file is absent, LoadDataFile uses the embedded resource from LoadFromAssembly and can
' write it to disk through WriteFile, so later calls read the disk copy. The file loaders and
' writers catch their exceptions and send them to debugLog instead of throwing.
Imports System.Text
Imports System.IO
Imports System.Reflection

''' <summary>
''' Most members are instance members, so the path fields are computed for each instance; Max, Min
''' and UnknownExceptionMessage are Shared.
''' </summary>
Public Class CommonFunctions

    'App + reports folder
    Public app_path As String = IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetName().CodeBase)

    'Folder for image caching
    Public cache_path As String = app_path
    ''' <summary>
    ''' The "reports" subfolder is only named here; nothing in this class creates it.
    ''' </summary>
    Public reports_path As String = Path.Combine(app_path, "reports")

    'Delimeter as a ascii char # for filtering tabs and crlf
    Public Const FieldDelimeter$ = "|"
    Public Const FieldIdentifier$ = "^"

    'Messages
    Public Const OOMErrMessage$ = "You do not have enough free memory to complete the current operation. Please try again or perform a soft reset of your device to attempt to free up some memory."
    Public Const OOMErrImageMessage$ = "You do not have enough free memory to open image. Please try again or perform a soft reset of your device to attempt to free up some memory."
    Public Const CommonErrMessage$ = "Internal error occured. Please try again or contact developer"

    ''' <summary>
    ''' Returns the exception's own message, or the generic CommonErrMessage when that message is
    ''' empty.
    ''' </summary>
    Public Shared Function UnknownExceptionMessage(ByVal ex As Exception) As String
        If ex.Message = "" Then
            Return CommonErrMessage
        End If
        Return ex.Message
    End Function

    'debug log is started
    Public isLogStarted As Boolean = False

    'Search for max variable in array
    Public Shared Function Max(ByVal val1 As IComparable, ByVal val2 As IComparable)
        ' A CompareTo result below zero means val1 sorts first. On a tie val1 is returned.
        ' CompareTo is called on val1, so val1 must not be Nothing.
        If val1.CompareTo(val2) < 0 Then
            Return val2
        Else
            Return val1
        End If
    End Function
    ''' <summary>
    ''' Seeds with values(0), so an empty array fails on that read. The current element is passed
    ''' first, so ties go to the later element. Example: for {3, 7, 7} the result goes 3, then 7,
    ''' then the second 7.
    ''' </summary>
    Public Shared Function Max(ByVal values() As IComparable)
        Dim ret = values(0)
        For Each i As IComparable In values
            ret = Max(i, ret)
        Next
        Return ret
    End Function

    'Search for min variable in array
    Public Shared Function Min(ByVal val1 As IComparable, ByVal val2 As IComparable)
        ' Mirror of Max: a positive CompareTo returns val2, and on a tie val1 is returned.
        If val1.CompareTo(val2) > 0 Then
            Return val2
        Else
            Return val1
        End If
    End Function
    ''' <summary>
    ''' Same seeding and tie rule as the array Max, so an empty array also fails on values(0).
    ''' </summary>
    Public Shared Function Min(ByVal values() As IComparable)
        Dim ret = values(0)
        For Each i As IComparable In values
            ret = Min(i, ret)
        Next
        Return ret
    End Function

    'Replace all unnumeric in string
    Public Function NumericText(ByVal _str As String) As String
        ' Loops over a snapshot of the original characters. For each character other than 0-9, ':'
        ' and '.', it removes the first remaining copy of that character. Each occurrence triggers
        ' one removal, so every copy is gone at the end. Example: "12:3a0" gives "12:30".
        Dim _ret As String = _str
        For Each _char As Char In _ret.ToCharArray()
            If (_char >= "0"c And _char <= "9"c) Or _char = ":"c Or _char = "."c Then
                _ret = _ret
            Else
                _ret = _ret.Remove(_ret.IndexOf(_char), 1)
            End If
        Next
        Return _ret
    End Function

    'Replace all unnumeric in string
    Public Function PositiveIntegerText(ByVal _str As String) As String
        ' Keeps digits only, so signs and decimal points are removed as well. Example: "-4.5"
        ' gives "45".
        Dim _ret As String = _str
        For Each _char As Char In _ret.ToCharArray()
            If (_char >= "0"c And _char <= "9"c) Then
                _ret = _ret
            Else
                _ret = _ret.Remove(_ret.IndexOf(_char), 1)
            End If
        Next
        Return _ret
    End Function

    'Replace special char to istend
    Public Function ReplaceControlChars(ByVal _str As String) As String
        ' Reverses the line-break part of FilterSavingChars: each "~" becomes CRLF.
        Return Replace(_str, "~", vbCrLf)
    End Function

    'Replace all prohibided to save chars
    Public Function FilterSavingChars(ByRef _str As String) As String
        ' Because the parameter is ByRef, the caller's variable is changed too. The pipe delimiter
        ' becomes Chr(0), so stored text cannot contain a field break. CRLF is replaced before a
        ' lone CR or LF, so one Windows line break becomes one "~" and not two. Example: "a|b" &
        ' vbCrLf & "c" gives "a" & Chr(0) & "b~c".
        If Not IsDBNull(_str) Then
            _str = _str.Replace(FieldDelimeter, Chr(0))
            _str = _str.Replace(vbCrLf, "~")
            _str = _str.Replace(vbCr, "~")
            _str = _str.Replace(vbLf, "~")
            Return _str
        End If
        Return Chr(0)
    End Function

    'Filter all alpha chars
    Public Function FilterNumeric(ByRef _txtObjectValue As String) As Single
        Dim _ret As Single = 0

        Try
            ' Empty text returns 0 without parsing. Convert.ToSingle follows the current culture's
            ' number format, and any exception also returns 0 after a console message.
            If Not IsDBNull(_txtObjectValue) Then
                If _txtObjectValue <> String.Empty Then
                    _ret = Convert.ToSingle(_txtObjectValue)
                End If
            End If
        Catch e As ArgumentNullException
            _ret = 0
            Console.WriteLine("String is null.")
        Catch e As FormatException
            _ret = 0
            Console.WriteLine("String does not consist of an optional sign followed by a series of digits.")
        Catch e As OverflowException
            _ret = 0
            Console.WriteLine("Overflow in string to int conversion.")
        Catch e As InvalidCastException
            _ret = 0
            Console.WriteLine("Invalid Type Conversion Error.")
        Catch e As Exception
            _ret = 0
            Console.WriteLine("System Exception:" + e.Message)
        End Try

        Return _ret
    End Function

    'Load text from assembly
    Public Function LoadFromAssembly(ByVal _fileName As String) As String

        Dim _retVal As String
        Try
            Dim _isr As StreamReader
            ' Resource names are looked up as "Dallatix." followed by the file name. A missing
            ' resource ends in the catch and returns "".
            _isr = New StreamReader(Assembly.GetExecutingAssembly().GetManifestResourceStream("Dallatix." + _fileName))
            _retVal = _isr.ReadToEnd()
            _isr.Close()

            Return _retVal
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Return ""
        End Try

    End Function

    'Load information from file with filtering
    Public Function LoadDataFile(ByVal _fileName As String) As String
        ' The short overloads default to filtering the content and writing the embedded fallback
        ' to disk.
        Return LoadDataFile(_fileName, True)
    End Function

    'Load information from file 
    Public Function LoadDataFile(ByVal _fileName As String, ByVal filterContent As Boolean) As String
        Return LoadDataFile(_fileName, filterContent, True)
    End Function

    'Load information from file 
    Public Function LoadDataFile(ByVal _fileName As String, ByVal filterContent As Boolean, ByVal saveEmbeded As Boolean) As String

        Dim _retVal As String
        Dim _tr As TextReader
        Dim dataString As String
        Dim _dr As String

        Try
            ' For a missing file, the embedded resource is looked up by file name alone, with the
            ' folder dropped. With saveEmbeded, the text is written to _fileName (trimmed by
            ' WriteFile), so the next call reads that file. A missing resource gives "" and, when
            ' saved, an empty file; later calls then return "" through the zero-length check.
            If Not File.Exists(_fileName) Then
                Dim strFile As String = LoadFromAssembly(Path.GetFileName(_fileName))
                If saveEmbeded Then
                    WriteFile(strFile, _fileName)
                End If

                Return strFile
            End If

            Dim _reader As FileInfo = New FileInfo(_fileName)

            ' A zero-length file returns "" without opening a stream.
            If _reader.Length > 0 Then
                Dim _stream As Stream = File.Open(_fileName, FileMode.Open)
                _tr = New StreamReader(_stream, System.Text.Encoding.ASCII)

                _retVal = ""

                If filterContent Then
                    'Getting only data from string buffer
                    Do
                        dataString = _tr.ReadLine
                        _dr = dataString & ""
                        _dr = _dr.Replace(vbCrLf, "").Trim

                        If (_dr <> "") Then
                            _retVal = _retVal + vbCr + _dr
                        End If
                    Loop While Not IsNothing(dataString)


                    _retVal = _retVal.Trim

                Else
                    _retVal = _tr.ReadToEnd()

                End If

                _tr.Close()

                Return _retVal
            End If

            Return ""

        Catch ex As Exception
            ' After logging, the function ends without a Return, so the caller gets Nothing, not
            ' "".
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
        End Try

    End Function

    'Load only data from file
    Public Function LoadOnlyDataFromFile(ByVal _fileName As String) As String

        Dim _retVal As String
        Dim _tr As TextReader
        Dim dataString As String

        Try
            ' A missing file is created empty, so the first call returns "".
            If Not File.Exists(_fileName) Then
                Dim _fs As FileStream = File.Create(_fileName)
                _fs.Close()
            End If

            _tr = New StreamReader(File.Open(_fileName, _
            FileMode.Open))

            _retVal = ""

            'Getting only data from string buffer
            Do
                dataString = _tr.ReadLine

                If Not dataString Is Nothing Then
                    ' Lines starting with "^" (the FieldIdentifier character) are skipped. Empty
                    ' lines are still appended, and only the ones at the start and end disappear
                    ' in the final Trim. Example: "^hdr", "x", "y" gives "x" & vbCr & "y".
                    If dataString.Length > 0 AndAlso dataString.Substring(0, 1) = "^" Then
                        _retVal = _retVal
                    Else
                        _retVal = _retVal + vbCr + dataString
                    End If
                End If

            Loop While Not dataString Is Nothing

            _retVal = _retVal.Trim

            _tr.Close()

            Return _retVal
        Catch ex As Exception
            ' As in LoadDataFile, an error is logged and the caller receives Nothing.
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
        End Try

    End Function

    'Generate exception info
    Public Function GenerateExceptionInfo_(ByVal ex As Exception) As String
        ' Walks the InnerException chain to its end and appends each message. Example: outer "A"
        ' with inner "B" gives "A -> inner.ex:B".
        Dim info As String = ex.Message
        Do While Not IsNothing(ex.InnerException)
            info &= " -> inner.ex:" & ex.InnerException.Message
            ex = ex.InnerException
        Loop
        Return info
    End Function

    'write log
    Public Function LogWrite(ByVal section As String, ByVal line As String, ByVal action As String)
        ' Logs line, a tab, ": " and action under the section name; the return value is always "".
        debugLog.Add2Log(line + ControlChars.Tab + ": " + action, section)
        Return ""

    End Function

    'Clear log file
    Public Sub LogClear()
        ' Overwrites log.txt in app_path with an empty file.
        WriteFile("", Path.Combine(app_path, "log.txt"))
    End Sub

    'Write information to file
    Public Function AppendFile(ByVal _txt As String, ByVal _fileName As String, ByVal newline As Boolean) As Boolean
        Return WriteFile(_txt, _fileName, True, newline)
    End Function

    'Write information to file
    Public Function WriteFile(ByVal _txt As String, ByVal _fileName As String) As Boolean
        Return WriteFile(_txt, _fileName, False, False)
    End Function
    Public Function WriteFile(ByVal _txt As String, ByVal _fileName As String, ByVal append As Boolean, ByVal newLine As Boolean) As Boolean

        Try
            Dim _sw As StreamWriter
            ' append chooses between adding to the file and overwriting it. In both cases the text
            ' is trimmed, so leading and trailing whitespace is never written.
            _sw = New StreamWriter(_fileName, append)

            If newLine Then
                _sw.WriteLine(_txt.Trim)
            Else
                _sw.Write(_txt.Trim)
            End If

            _sw.Flush()
            _sw.Close()

            Return True
        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            ' On failure the exception is logged and False is returned; nothing is thrown.
            Return False
        End Try

    End Function

    'Log OS info
    Public Function OSVersionInfo() As String
        Return "OSVersion:" & System.Environment.OSVersion.ToString() & ", Version+" & System.Environment.Version.ToString()
    End Function
End Class
