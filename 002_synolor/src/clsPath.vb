Partial Public Class clsPath
    Public Sub Add(line As Integer, section As Integer, node As String, coord1 As Single, coord2 As Single, h As Single, bw As Single, Support As Boolean)
    End Sub
    Public Function DataAccess(ByRef Line As Integer, ByRef Section As Integer, ByRef node As String, ByRef a As Single, ByRef b As Single, ByRef c As Single,
                               ByRef h As Single, ByRef bw As Single, ByRef t As Single, ByRef Support As Boolean, ByRef COMND As String) As Boolean
    End Function
    Public Sub GetMatt(line As Integer, section As Integer, e As enumEnvelope, ByRef Slut As Single, ByRef Teta As Single(), ByRef VEd0max As Single)
    End Sub
    Public Sub GetMatt(line As Integer, section As Integer, e As enumEnvelope, ByRef geom As typeSectionGeometry)
    End Sub
    Public Sub Load(line As Integer, section As Integer, ByRef scrd As Single, ByRef Support As Boolean)
    End Sub
End Class
