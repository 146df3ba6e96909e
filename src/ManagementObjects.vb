''' <summary>
''' Each class only keeps the string passed to its constructor in a private field.
''' </summary>
Friend Class ManagementObjectSearcher
    Private _query As String

    Public Sub New(query As String)
        Me._query = query
    End Sub
End Class

Friend Class ManagementObject
    Private _path As String

    Public Sub New(path As String)
        Me._path = path
    End Sub
End Class
