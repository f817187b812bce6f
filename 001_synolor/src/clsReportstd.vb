Public Class clsReportstd
    ''' <summary>
    ''' Returns True for every section index.
    ''' </summary>
    Public Function omUtSnitt(ByVal iSection As Integer) As Boolean
        Return True
    End Function
End Class
