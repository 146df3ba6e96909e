''' <summary>
''' Only stores the query text; it exposes no members and runs no query.
''' </summary>
Friend Class ManagementObjectSearcher
    Private _queryA As String

    Public Sub New(queryA As String)
        Me._queryA = queryA
    End Sub
End Class

Friend Class ManagementObject
    Private _p1 As String

    Public Sub New(p1 As String)
        Me._p1 = p1
    End Sub
End Class
