Namespace CommonData
Public Class Question
    Public QuestionID As Integer
    Public QuestionText As String
    Public Explaination As String
    Public Answers As List(Of Answer)
    ''' <summary>
    ''' Image IDs, resolved through PhotoHelper.GetImageFromList; ExplainImgs lists the
    ''' explanation's own images.
    ''' </summary>
    Public Figs As List(Of Integer)
    Public ExplainImgs As List(Of Integer)
    Public Refs As List(Of String)
End Class
End Namespace
