Imports System.Runtime.InteropServices

''' <summary>
''' Turns the device hardware ID into a machine ID and unlock codes. Each step hashes or reseeds
''' from its input, so the same input gives the same string every time.
''' </summary>
Module RegisterDevice

    ' Added WM5 compatible method

    Private Const ERROR_NOT_SUPPORTED As Integer = 50
    Private Const ERROR_INSUFFICIENT_BUFFER As Integer = 122

    Private Const MID_PREFIX As String = "GSW"
    Private log As OpenNETCF.Diagnostics.EventLog

    ''' <summary>
    ''' var1 and var2 are joined as "var1:var2" and logged with var3 as the message. It always
    ''' returns True, and no caller reads the result.
    ''' </summary>
    Private Function LogWrite(ByVal var1 As String, ByVal var2 As String, ByVal var3 As String)
        debugLog.Add2Log(var3, var1 & ":" & var2)
        Return True
    End Function

#Region "Device Unique ID"

    <DllImport("CoreDll.dll", _
        SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)> _
    Public Function KernelIoControl(ByVal dwIoControlCode As Integer, _
        ByVal lpInBuf As IntPtr, ByVal nInBufSize As Integer, ByVal lpOutBuf() _
        As Byte, ByVal nOutBufSize As Integer, ByRef lpBytesReturned As Integer) As Boolean
    End Function

    Private METHOD_BUFFERED As Integer = 0
    Private FILE_ANY_ACCESS As Integer = 0
    Private FILE_DEVICE_HAL As Integer = &H101
    ''' <summary>
    ''' Built like CTL_CODE: device type shifted 16, access shifted 14, function shifted 2, then the
    ''' method. Shifts bind tighter than Or, so this is &amp;H1010000 Or &amp;H54 = &amp;H1010054.
    ''' </summary>
    Private IOCTL_HAL_GET_DEVICEID As Integer = FILE_DEVICE_HAL << 16 Or FILE_ANY_ACCESS << 14 Or 21 << 2 Or METHOD_BUFFERED

    ''' <summary>
    ''' Returns the preset ID and the platform ID as hex joined by "-". For example, bytes 01 02 and
    ''' AB give "0102-AB". ERROR_NOT_SUPPORTED throws NotSupportedException. Any other error falls
    ''' back to GetDeviceUniqueID.
    ''' </summary>
    Private Function GetDeviceID() As String
        LogWrite("rd", "29", "get DID")
        ' /*
        '    BOOL KernelIoControl(
        '    DWORD dwIoControlCode,
        '    LPVOID lpInBuf,
        '    DWORD nInBufSize,
        '    LPVOID lpOutBuf,
        '    DWORD nOutBufSize,
        '    LPDWORD lpBytesReturned
        '    );
        ' */

        Dim bSuccess As Boolean = False
        Dim nBytesReturned As Integer = 0
        ' Start with a 20-byte buffer and let the API method tell
        ' us if we need more space.
        Dim nBuffSize As Integer = 20
        ' VB array bounds are upper indexes, so n - 1 gives exactly n bytes.
        Dim outBuff As Byte() = New Byte(nBuffSize - 1) {}

        ' Set the proper size of the buffer in the first four bytes
        ' (this is required)
        System.BitConverter.GetBytes(nBuffSize).CopyTo(outBuff, 0)

        Dim dwOffset As Integer = 0
        Dim dwSize As Integer = 0
        Dim i As Integer = 0

        Dim l1 As Integer
        LogWrite("rd", "45", ">>>loop")
        ' The loop only repeats after ERROR_INSUFFICIENT_BUFFER. Success leaves the loop, and
        ' every other error returns or throws.
        Do While bSuccess = False
            If (KernelIoControl(IOCTL_HAL_GET_DEVICEID, _
                    System.IntPtr.Zero, 0, outBuff, nBuffSize, _
                    nBytesReturned)) Then

                LogWrite("rd:kioc", "--", "outbuff=" & BitConverter.ToString(outBuff))
                bSuccess = True
            Else
                l1 = Marshal.GetLastWin32Error()
                LogWrite("rd:kioc", "51", "false")
                LogWrite("rd:kioc", "--", "[error:" & CStr(l1) & "]")
                Select Case l1
                    Case ERROR_NOT_SUPPORTED
                        LogWrite("rd:kioc", "--", "ERROR_NOT_SUPPORTED")
                        Throw New NotSupportedException( _
                            "IOCTL_HAL_GET_DEVICEID is not supported " & _
                            "on this device", _
                            New System.ComponentModel.Win32Exception(l1))

                    Case ERROR_INSUFFICIENT_BUFFER
                        LogWrite("rd:kioc", "--", "ERROR_INSUFFICIENT_BUFFER")
                        ' On this error the first DWORD (dwSize of DEVICE_ID) holds the size the
                        ' driver needs.
                        nBuffSize = System.BitConverter.ToInt32(outBuff, 0)
                        LogWrite("rd:kioc", "--", "nBuffSize=" & CStr(nBuffSize))
                        ' This how we know how to set the buffer size.
                        outBuff = New Byte(nBuffSize) {}
                        ' Reset the buffer size to a proper value.
                        System.BitConverter.GetBytes(nBuffSize).CopyTo(outBuff, 0)


                    ' This path returns the 20 bytes as 40 hex digits with no "-", unlike the
                    ' IOCTL path.
                    Case Else
                        LogWrite("rd:kioc", "--", "UNSUPPORTED ERROR")
                        LogWrite("rd:wm5", "--", "trying alternative")
                        Dim tempOutBuff As Byte()
                        Try
                            tempOutBuff = GetDeviceID("safelogAPP")
                        Catch ex As Exception
                            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
                            LogWrite("rd:wm5", "--", "trying alternative: failed (" & ex.Message & ")")
                            ' The caller sees the original IOCTL error code. The fallback's own
                            ' exception is only logged.
                            Throw New System.ComponentModel.Win32Exception(l1, "Unexpected error")
                        End Try
                        LogWrite("rd:wm5", "--", "got DID - " & BitConverter.ToString(tempOutBuff))
                        Return BitConverter.ToString(tempOutBuff).Replace("-", "")
                End Select
            End If
        Loop
        LogWrite("rd", "72", "<<<loop")

        ' Reads the DEVICE_ID header fields listed below the return. Offsets count from the start
        ' of outBuff.
        Dim dwPresetIDOffset As Integer = System.BitConverter.ToInt32(outBuff, 4)
        LogWrite("rd:kioc", "--", "dwPresetIDOffset=" & CStr(dwPresetIDOffset))
        Dim dwPresetIDSize As Integer = System.BitConverter.ToInt32(outBuff, 8)
        LogWrite("rd:kioc", "--", "dwPresetIDSize=" & CStr(dwPresetIDSize))
        Dim dwPlatformIDOffset As Integer = System.BitConverter.ToInt32(outBuff, 12)
        LogWrite("rd:kioc", "--", "dwPlatformIDOffset=" & CStr(dwPlatformIDOffset))
        Dim dwPlatformIDSize As Integer = System.BitConverter.ToInt32(outBuff, 16)
        LogWrite("rd:kioc", "--", "dwPlatformIDSize=" & CStr(dwPlatformIDSize))
        Dim sbDeviceID As New System.Text.StringBuilder()

        ' If the size is zero the end is below the start, so the loop adds nothing.
        For i = dwPresetIDOffset To dwPresetIDOffset + dwPresetIDSize - 1
            sbDeviceID.Append( _
                String.Format("{0:X2}", outBuff(i)))
        Next i

        sbDeviceID.Append("-")

        For i = dwPlatformIDOffset To dwPlatformIDOffset + dwPlatformIDSize - 1
            sbDeviceID.Append( _
                String.Format("{0:X2}", outBuff(i)))
        Next i

        LogWrite("rd", "96", "got DID - " & sbDeviceID.ToString())

        Return sbDeviceID.ToString()
        ' /*
        '  typedef struct {
        '  DWORD dwSize;
        '  DWORD dwPresetIDOffset;
        '  DWORD dwPresetIDSize;
        '  DWORD dwPlatformIDOffset;
        '  DWORD dwPlatformIDSize;
        '  } DEVICE_ID, *PDEVICE_ID;
        '  */
    End Function

    <DllImport("coredll.dll")> _
    Private Function GetDeviceUniqueID(ByVal appdata() As Byte, _
        ByVal cbApplictionData As Integer, _
        ByVal dwDeviceIDVersion As Integer, _
        ByVal deviceIDOuput() As Byte, _
        ByRef pcbDeviceIDOutput As Integer) _
        As Integer

    End Function

    ''' <summary>
    ''' appData goes in as ASCII application data, and ID version 1 is requested. It always returns
    ''' a 20-byte array.
    ''' </summary>
    Private Function GetDeviceID(ByVal appData As String) As Byte()
        ' For best results, use an application ID string that is unique to your
        ' application. For example, "MyAppName.exe" or a GUID string.
        ' The platform manufacturer can use application IDs to return different Device IDs
        ' for different applications. In general, it's best to use the same value for
        ' your application on all platforms.
        Dim appDataBuff As Byte() = _
            System.Text.Encoding.ASCII.GetBytes(appData)

        ' This is the buffer that will receive the Device ID.
        ' 20 bytes is enough for the default implemenation (which uses
        ' only four bytes for the Device ID data).
        Dim deviceIDBuff As Byte() = New Byte(19) {}
        Dim iBuffSize As Integer = 20
        Dim ret As Integer = _
            GetDeviceUniqueID(appDataBuff, appDataBuff.Length, _
                1, deviceIDBuff, iBuffSize)
        ' The return value is 0 on success, non-zero otherwise.
        ' If the method fails, check pcbDeviceIDOutput for the required
        ' buffer size. If the returned buffer size is still insufficient
        ' then the OEM has chosen to return a large device ID.
        Return deviceIDBuff
    End Function
#End Region

    ''' <summary>
    ''' Hashes strData in 2000-character chunks, chaining each hash into the next chunk, then maps
    ''' the last token to letters. MixedCase reaches LetterGenGSPPC as its groupHash string.
    ''' </summary>
    Private Function Gopher(ByRef strData As String, Optional ByRef MixedCase As Boolean = False, Optional ByRef TimeTaken As String = "") As String

        Dim intLcv As Integer
        Dim intLen As Integer
        Dim intDiv As Integer
        Dim strChunk As String
        Dim strToken As String

        Dim StartTime As Date
        Dim ElapHours, ElapMins, ElapSecs As Short
        Try


            strToken = " "
            StartTime = TimeOfDay    ' Time the fingerprint

            ' Rounds the length up to a multiple of 2000. For example, 4500 characters gives 6000,
            ' so chunks start at 1, 2001 and 4001. An empty string gives 0, and the token stays "
            ' ".
            intDiv = Int(Len(strData) / 2000)

            ' Pad the length if needed
            If (Len(strData) / 2000) > Int(Len(strData) / 2000) Then
                intDiv = intDiv + 1
            End If

            intDiv = intDiv * 2000

            ' Break down the string into 2000 character chunks
            For intLcv = 1 To intDiv Step 2000
                ' Appending the previous token makes each chunk's hash depend on every earlier
                ' chunk.
                strChunk = Mid(strData, intLcv, 2000) & strToken
                strToken = Hash(strChunk)
            Next intLcv

            ' Determine what the letter generator gives for the original time
            LogWrite("rd", "124", "exec lg...")
            Gopher = LetterGenGSPPC(strToken, MixedCase)
            LogWrite("rd", "126", "exec lg...DONE")

            Try
                LogWrite("rd", "128", "try calc times...")
                ElapHours = DateDiff(DateInterval.Hour, StartTime, TimeOfDay)
                ElapMins = DateDiff(DateInterval.Minute, StartTime, TimeOfDay)
                ElapSecs = DateDiff(DateInterval.Second, StartTime, TimeOfDay)
                TimeTaken = CStr(ElapHours) + ":" + CStr(ElapMins) + ":" + CStr(ElapSecs)
                LogWrite("rd", "133", "try calc times...done")
            Catch ex As Exception
                debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
                LogWrite("rd", "136", "try calc times...error:" & debugLog.GenerateExceptionInfo(ex))
                ' Nothing, it breaks if it happens mid-day
            End Try

        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            Gopher = "~ GOPHER ERROR ~"
            LogWrite("rd", "144", "got error - " & debugLog.GenerateExceptionInfo(ex))
        End Try


    End Function


    ''' <summary>
    ''' strData is ByRef and is trimmed in place, so the caller's variable changes. An empty trimmed
    ''' string leaves both arrays empty, and only the first sum counts.
    ''' </summary>
    Function Hash(ByRef strData As String) As String      ' 11-08-2005 added distribution calc

        Dim intLcv As Integer
        Dim intCounter As Object
        Dim sum As Integer     ' Value for our 'Hash'
        Dim intList() As Integer
        Dim AllDigits() As Integer
        Dim intAdd As Integer
        Dim strRank As String
        Dim strLength As Object

        LogWrite("rd", "139", ">>>hsh")

        For intLcv = 1 To Len(strData)
            ' Weights each character code by its 1-based position. This runs before the trim, so
            ' leading and trailing spaces count here only.
            sum += Asc(Mid(strData, intLcv, 1)) * intLcv
        Next
        strData = Trim(strData)
        strLength = strData.Length
        ReDim intList(strLength - 1)
        ReDim AllDigits(strLength - 1)


        For intLcv = 1 To strLength
            AllDigits(intLcv - 1) = Asc(Mid(strData, intLcv, 1))
        Next

        ' Pairs each character with its mirror: the first half adds, the second half subtracts,
        ' both wrap by 255. The middle of an odd length adds the first character. For "AB":
        ' 65+66=131, then 66-65=1, so sum gains 0*131 + 1*1.
        For intLcv = 0 To strLength - 1
            intCounter = strLength - 1 - intLcv
            If intLcv < intCounter Then
                intAdd = AllDigits(intLcv) + AllDigits(intCounter)
                If intAdd > 255 Then intAdd = intAdd - 255
            ElseIf intLcv > intCounter Then
                intAdd = AllDigits(intLcv) - AllDigits(intCounter)
                If intAdd < 0 Then intAdd = intAdd + 255
            ElseIf intLcv = intCounter Then
                intAdd = AllDigits(intLcv) + AllDigits(0)
                If intAdd > 255 Then intAdd = intAdd - 255
            End If

            intList(intLcv) = intAdd

            sum = sum + (intAdd * intLcv)
        Next

        LogWrite("rd", "163", "C:" + sum.ToString)

        ' Only sum reaches the result. The left and right parts are empty.
        Hash = HashPrepare("", "", sum)

        LogWrite("rd", "200", "<<<hsh")

    End Function
    ''' <summary>
    ''' Zero returns "" because the loop never runs. For example, 10 in base 2 gives "1010".
    ''' </summary>
    Public Function Dec2Any(ByVal number As Long, ByVal [base] As Short) As String
        ' Purpose:
        '
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' accepts a value to be converted and the base of the number system
        ' that it should be converted to (2-36 only)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim rest As Integer

        Dim returnbuffer As New System.Text.StringBuilder()
        If number < 0 Then Throw New ArgumentException("The value to be converted must be positive")
        If [base] < 2 Or [base] > 36 Then Throw New ArgumentException("Base must be in range 2-36")
        While number <> 0
            rest = CInt(number Mod [base])
            number = number \ [base]
            returnbuffer.Insert(0, CStr("0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"(rest)))
        End While
        Return returnbuffer.ToString()
    End Function

    ''' <summary>
    ''' Builds a digit string from index. For 57: "574321" is cut to "5743". 5743 has 9 one-bits,
    ''' giving "9". The digits 7+4+3+9 = 23 give "3". The result is "574393".
    ''' </summary>
    Function HashPrepare(ByVal leftPart As String, ByVal rightPart As String, ByVal index As Integer) As String
        Dim i As Integer
        Dim sLogStart As String
        Dim sSPart As String
        Dim sRPart As String
        Dim iCksSummary As Integer
        Dim tempvar As String
        Dim cksumraw As String

        ' convert index to string
        ' compute index and left len
        ' check for if len < 5 - if so add chksm of index to index or whaatever
        ' check for len less 6 - add more cks
        ' else append as is

        LogWrite("rd", "230", ">>>hshp")

        sLogStart = ""
        sSPart = ""
        cksumraw = index.ToString

        ' Shorter values are padded with "4321" and cut back to four digits. Four or more digits
        ' are kept as they are.
        If cksumraw.Length < 4 Then
            LogWrite("rd", "234", "adding")
            cksumraw = cksumraw & "4321"
            cksumraw = cksumraw.Remove(4, cksumraw.Length - 4)
        End If

        LogWrite("rd", "239", "index:" + cksumraw.ToString)
        tempvar = cksumraw
        cksumraw = cksumraw.Substring(1)
        LogWrite("rd", "242", "ri3:" + cksumraw.ToString)

        ' Only a four-digit value gets the bit-count digit. A negative index reaches Dec2Any as a
        ' negative number and throws out of this function.
        If tempvar.Length < 5 Then
            ' generate and append second checksum
            sLogStart = Dec2Any(CInt(tempvar), 2).Replace("0", "").Length.ToString
            sLogStart = sLogStart.Substring(sLogStart.Length - 1)
            LogWrite("rd", "246", "mid:" + sLogStart.ToString)

        End If

        If tempvar.Length < 6 Then
            ' generate and append third checksum (summary of previous stuff)

            For i = 0 To cksumraw.Length - 1
                iCksSummary += System.Convert.ToByte(cksumraw.Chars(i).ToString)

            Next

            Try
                ' With a five-digit index sLogStart is "", so ToByte throws. The error is logged
                ' and only the digits are summed. For 12345: 2+3+4+5 = 14, giving "123454".
                iCksSummary += System.Convert.ToByte(sLogStart)
            Catch ex As Exception
                debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            End Try

            sSPart = iCksSummary.ToString
            sSPart = sSPart.Substring(sSPart.Length - 1)

            LogWrite("rd", "256", "rh:" + sSPart.ToString)

        End If

        tempvar = tempvar & sLogStart & sSPart
        LogWrite("rd", "259", "fh:" + tempvar)

        LogWrite("rd", "260", "<<<hshp")

        HashPrepare = tempvar

    End Function

    ''' <summary>
    ''' Rnd with a negative argument reseeds, so every later Rnd value here depends only on that
    ''' seed. Mid only picks from the first 36 characters of the list.
    ''' </summary>
    Private Function LetterGen(ByRef strData As String, ByRef MixedCase As Boolean) As String    ' Adds one more distribution calc 11/03/20
        ' taken from old vb4.Back portion.  Update the list sometime here!
        Dim strBuild As String
        Dim intLcv As Short
        Dim intLen As Short
        Dim current As String
        Dim letterlist As String
        Dim lowerLL As String
        Dim distrib As Short

        Dim distNum As String

        Dim Distribute As Boolean

        ' need to have this here or something - still don't have real randomness

        Rnd(-1)

        ' Each "-" becomes one digit from 1 to 9, drawn right after Rnd(-1), so it is the same on
        ' every call.
        distNum = Replace(strData, "-", Int(9 * Rnd() + 1))

        ' The following values need to be unique for each product and flash a chksum each time
        ' They are not flashed into this module - too many errors and locations
        letterlist = "QLRP5CFDZRVQSVHAPEKZGD9LVAS44DMA99533QAPPLA4CF2ZLVETX88WZAF5SZX7HMGF2AWE"
        lowerLL = LCase(letterlist)

        ' CDbl needs distNum to be numeric after the replacement.
        Rnd(-CDbl(distNum))
        distrib = Int(1000 * Rnd() + 1)

        For intLcv = 1 To Len(distNum)
            Rnd(-CDbl(Mid(distNum, intLcv, 1)) & distrib)

            ' determine if we are going to mix upper- and lowercase
            ' for now we do, later maybe not

            If MixedCase = True Then
                Distribute = CBool(Not Int(2 * Rnd() + 0) = 0)
            Else
                Distribute = True
            End If

            If Distribute Then
                current = Mid(letterlist, Int(36 * Rnd() + 1), 1)
                strBuild = strBuild & current
            Else
                current = Mid(lowerLL, Int(36 * Rnd() + 1), 1)
                strBuild = strBuild & current
            End If

        Next intLcv

        ' build output string
        LetterGen = strBuild

    End Function


    ''' <summary>
    ''' Uses the same chunk chaining as Gopher but without timing. Any exception returns "~ GOPHER
    ''' ERROR ~" instead of throwing.
    ''' </summary>
    Private Function GopherGSPPC(ByRef deviceID As String, ByVal groupHash As String) As String

        Dim intLcv As Integer
        Dim intLen As Integer
        Dim intDiv As Integer
        Dim strChunk As String
        Dim strToken As String

        Dim StartTime As String
        Dim ElapHours, ElapMins, ElapSecs As Short
        Try

            strToken = " "

            intDiv = Int(Len(deviceID) / 2000)

            ' Pad the length if needed
            If (Len(deviceID) / 2000) > Int(Len(deviceID) / 2000) Then
                intDiv = intDiv + 1
            End If

            intDiv = intDiv * 2000

            ' Break down the string into 2000 character chunks
            For intLcv = 1 To intDiv Step 2000
                strChunk = Mid(deviceID, intLcv, 2000) & strToken
                strToken = Hash(strChunk)
            Next intLcv

            ' Determine what the letter generator gives for the original time
            LogWrite("rd", "124", "exec lg...")
            GopherGSPPC = LetterGenGSPPC(strToken, groupHash)
            LogWrite("rd", "126", "exec lg...DONE")

        Catch ex As Exception
            debugLog.Add2Log(debugLog.GenerateExceptionInfo(ex), "Exception")
            LogWrite("rd", "144", "got error - " & debugLog.GenerateExceptionInfo(ex))
            GopherGSPPC = "~ GOPHER ERROR ~"
        End Try


    End Function

    ''' <summary>
    ''' Each output character is groupHash(6 * digit + next digit), and the last digit wraps to the
    ''' first. Digits give indexes 0 to 63, so groupHash needs 64 characters. For "574393" the
    ''' indexes are 37, 46, 27, 27, 57, 23.
    ''' </summary>
    Private Function LetterGenGSPPC(ByRef strData As String, ByVal groupHash As String) As String    ' Adds one more distribution calc 11/03/20
        ' taken from old vb4.Back portion.  Update the list sometime here!
        Dim strBuild As String
        Dim intLcv As Short
        Dim intLen As Short
        Dim current As String
        Dim letterlist As String
        Dim lowerLL As String
        Dim distrib As Short

        Dim distNum As String

        Dim Distribute As Boolean = False

        Dim chars As Char()
        Dim values As Char()
        Dim value As Object

        ' need to have this here or something - still don't have real randomness

        Rnd(-1)

        distNum = Replace(strData, "-", Int(9 * Rnd() + 1))

        ' The following values need to be unique for each product and flash a chksum each time
        ' They are not flashed into this module - too many errors and locations

        letterlist = groupHash
        lowerLL = LCase(letterlist)

        Rnd(-CDbl(distNum))
        distrib = Int(1000 * Rnd() + 1)

        ' build output string
        strBuild = ""

        chars = distNum.ToCharArray
        values = letterlist.ToCharArray

        For intLcv = 1 To Len(distNum)
            value = 6 * Val(chars(intLcv - 1))
            If intLcv = Len(distNum) Then
                value += Val(chars(0))
            Else
                value += Val(chars(intLcv))
            End If

            strBuild = strBuild & values(value)
        Next

        LetterGenGSPPC = strBuild

    End Function


    ''' <summary>
    ''' "GSW" plus Hash of the device ID. Exceptions from GetDeviceID are not caught here.
    ''' </summary>
    Function MachineID() As String
        Dim tempVar As String
        tempVar = GetDeviceID
        MachineID = MID_PREFIX & Hash(tempVar)
    End Function

    Function OldRegistrationCode() As String

        Dim tempVar As String

        tempVar = MachineID()
        ' 0 converts to False for MixedCase.
        OldRegistrationCode = Gopher(tempVar, 0, "")


    End Function


    ''' <summary>
    ''' Has no As clause, so it returns an Object holding the String. On error it returns "~ GOPHER
    ''' ERROR ~".
    ''' </summary>
    Public Function GetUnlockCode(ByVal deviceID As String, ByVal groupHash As String)


        ' to generate the unlock code for GSPPC
        ' GopherGSPPC was added to use a different hash - reduce length and to eliminate possible ambiguities like "1" vs "l"
        ' the hash is a traditional shuffle-and-add hash, but to get 64 combinations it produces hybrid strings thus "IXMZVK"		' use a different hash 

        Return GopherGSPPC(deviceID, groupHash)

    End Function

End Module
