' Named text constant with its value and last-modified time.
Namespace DAL
Public Class TextConst
    Public ConstName As String
    Public ConstValue As String
    Public LastMod As DateTime
End Class
End Namespace
