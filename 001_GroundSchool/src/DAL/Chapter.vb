' Chapter record: numeric ID, name and integer question references.
Namespace DAL
Public Class Chapter
    Public ID As Integer
    Public Name As String
    Public Questions As List(Of Integer)

End Class
End Namespace
