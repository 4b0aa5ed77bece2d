Namespace CommonData
Public Class Image
    Public ImageID As Integer
    Public ImageName As String
    ''' <summary>
    ''' LoadQuestionData leaves this Nothing and writes the bytes into Images instead.
    ''' </summary>
    Public BinImage() As Byte
End Class
End Namespace
