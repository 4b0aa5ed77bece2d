''' <summary>
''' Identifiers for pop-up messages the user can switch off.
''' </summary>
Public Enum SuppressiblePopupMessages
    TooMuchQuestions = 1
    ConfirmBeforeGradingQuiz = 2
End Enum
