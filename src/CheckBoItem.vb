''' <summary>
''' Converts a formatted value to Boolean, treating Nothing as False.
''' </summary>
Public Class CheckBoItem

    Private _check As Boolean

    Public Shared Function FromFormatted(ByVal value As Object) As Boolean
        If value Is Nothing Then Return False
        Return CType(value, Boolean)
    End Function

End Class
