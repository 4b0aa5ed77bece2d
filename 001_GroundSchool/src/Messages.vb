''' <summary>
''' TooMuchQuestions has the value 1.
''' </summary>
Public Enum Messages
    TooMuchQuestions = 1
End Enum
