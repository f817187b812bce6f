Public Class clsFatBendBuffer
    Public Sub New()
    End Sub

    Public Function DataAccess(ByRef Line As Integer, ByRef Section As Integer, ByRef e As enumFatBendBuffer,
                               ByRef v1 As Single, ByRef v2 As Single, ByRef v3 As Single,
                               ByRef v4 As Single, ByRef v5 As Single, ByRef v6 As Single, ByRef COMND As String) As Boolean
    End Function
    Public Function MaxSigma(e As enumFatBendBuffer) As Single
    End Function
End Class
