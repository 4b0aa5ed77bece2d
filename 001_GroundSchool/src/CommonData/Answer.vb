Namespace CommonData
''' <summary>
''' One answer choice; IsCorrect decides how a chosen answer is graded.
''' </summary>
Public Class Answer
    Public AnswerID As Integer
    Public AnswerText As String
    Public IsCorrect As Boolean
End Class
End Namespace
