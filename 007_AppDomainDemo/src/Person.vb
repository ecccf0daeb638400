''' <summary>
''' Holds a first and last name and joins them with one space.
''' </summary>
Public Class Person
    Public FirstName As String
    Public LastName As String

    Public Function CompleteName() As String
        Return FirstName + " " + LastName
    End Function
End Class
