''' <summary>
''' Each constructor logs the new exception through debugLog right after base construction, so any
''' logged trace comes from an inner exception or is empty.
''' </summary>
Public Class loggedException
	Inherits Exception
	Public Sub New()
		MyBase.New()
		debugLog.Add2Log(debugLog.GenerateExceptionInfo(Me), "loggedException")
	End Sub 'New

	Public Sub New(ByVal message As String)
		MyBase.New(message)
		debugLog.Add2Log(debugLog.GenerateExceptionInfo(Me), "loggedException")
	End Sub 'New

	Public Sub New(ByVal message As String, ByVal inner As Exception)
		MyBase.New(message, inner)
		debugLog.Add2Log(debugLog.GenerateExceptionInfo(Me), "loggedException")
	End Sub 'New
End Class
