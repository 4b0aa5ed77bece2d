' Writes diagnostic entries through an OpenNETCF EventLog to log.txt in the application folder,
' but only while isDebug is True. Add2Log and Clear create the log lazily on first use. Entries
' carry elapsed ticks, the padded source name, free memory and the decoded message text.
' GenerateExceptionInfo flattens an exception chain into a single line.
Imports System
Imports System.Text.RegularExpressions
Imports OpenNETCF.Diagnostics
Imports OpenNETCF.WindowsCE

Public Class debugLog
	#Region "logging"
	Public Shared isDebug As Boolean = False
	Private Shared log As EventLog
	''' <summary>
	''' Started when the class initialises, so each logged tick count is measured from that moment.
	''' </summary>
	Private Shared timer As Stopwatch = Stopwatch.StartNew()

	Private Shared Function LogWrite(ByVal entrySource As String, ByVal entryTitle As String, ByVal entryMessage As String)
		log.WriteEntry(entrySource + ":" + entryTitle, entryMessage, EventLogEntryType.Warning)

		Return True
	End Function

	Private Shared Sub HTMLDecodeBasic(ByRef htmlStr As System.Text.StringBuilder)
		htmlStr.Replace("&gt;", ">")

		htmlStr.Replace("&lt;", "<")

		' Runs after the &gt; and &lt; replacements, so "&amp;gt;" becomes "&gt;" and not ">".
		htmlStr.Replace("&amp;", "&")

		htmlStr.Replace("&quote;", "'")

	End Sub




	''' <summary>
	''' Returns False when the EventLog constructor throws and leaves log as Nothing, so the next
	''' call tries again.
	''' </summary>
	Private Shared Function initLog() As Boolean

		Try
			If log Is Nothing Then
				log = New EventLog("log init", "GSPPC", Config.AppFolder & "\", "log.txt", EventLogWriterType.XML)

			End If

			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function
	Public Shared Sub Add2Log(ByVal logEntry As String, ByVal eventSource As String)

		If Not isDebug Then Exit Sub
		If initLog() = False Then Return
		Dim msg As New System.Text.StringBuilder(logEntry)
		HTMLDecodeBasic(msg)

		Dim mem As String

		mem = " [PM:" + MemoryManagement.AvailablePhysicalMemory.ToString() + ", VM:" + MemoryManagement.AvailableVirtualMemory.ToString() + "]"

		' Right-aligns the source to 20 characters and the memory text to 35 so the columns line
		' up.
		log.WriteEntry(timer.ElapsedTicks.ToString + vbTab + String.Format("{0,20}", eventSource) + String.Format("{0,35}", mem), msg.ToString())

	End Sub
	Public Shared Sub Clear()
		If Not isDebug Then Exit Sub
		If initLog() = False Then Return
		log.Clear()

	End Sub
	''' <summary>
	''' ByRef matters here: the loop reassigns ex, so the caller's variable ends up on the innermost
	''' exception.
	''' </summary>
	Public Shared Function GenerateExceptionInfo(ByRef ex As Exception) As String
		If Not isDebug Then Return ""

		Dim msg As String = ex.Message
		Dim StackTrace As String = ex.StackTrace

		While Not IsNothing(ex.InnerException)
			msg += " -> inner.ex:" + ex.InnerException.Message
			ex = ex.InnerException
			' Keeps the outer stack trace and falls back to an inner exception's trace only while
			' it is still empty.
			If StackTrace = "" Then
				StackTrace = ex.StackTrace
			End If
		End While
		Return msg + ":::stack:" + Regex.Replace(StackTrace + "", "[\r\n]+", " <=- ")

	End Function
	#End Region
End Class
