''' <summary>
''' Any mode other than Learning or Quiz takes the study path in LoadTestData.
''' </summary>
Public Enum TestMode
    Learning = 0 'Learning Mode
    StudyAll = 1 'Study -> All Question
    StudyCont = 2 'Study -> Continue
    Quiz = 3     'Quiz by SME
    Exam = 4
    LastTest = 5
End Enum
