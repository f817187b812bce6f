''' <summary>
''' Six fatigue bending values per line, section and kind, in the order clsFatigueBending saves them.
''' </summary>
Public Class clsFatBendBuffer
    Private Structure FatBendKey
        Public Line As Integer
        Public Section As Integer
        Public e As enumFatBendBuffer
    End Structure
    Private buffer As New Dictionary(Of FatBendKey, Single())

    Public Sub New()
    End Sub

    ''' <summary>
    ''' "LOAD" copies an entry into v1 to v6 and "SAVE" stores them. A missing key on LOAD, or any
    ''' other command, returns False and leaves the arguments as they are.
    ''' </summary>
    Public Function DataAccess(ByRef Line As Integer, ByRef Section As Integer, ByRef e As enumFatBendBuffer,
                               ByRef v1 As Single, ByRef v2 As Single, ByRef v3 As Single,
                               ByRef v4 As Single, ByRef v5 As Single, ByRef v6 As Single, ByRef COMND As String) As Boolean
        Dim key As New FatBendKey With {.Line = Line, .Section = Section, .e = e}
        Dim v As Single() = Nothing
        If COMND = "LOAD" AndAlso buffer.TryGetValue(key, v) Then
            v1 = v(0) : v2 = v(1) : v3 = v(2) : v4 = v(3) : v5 = v(4) : v6 = v(5)
            Return True
        ElseIf COMND = "SAVE" Then
            buffer(key) = {v1, v2, v3, v4, v5, v6}
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' The largest of the six values over every entry of kind e, and 0 when none is larger.
    ''' </summary>
    Public Function MaxSigma(e As enumFatBendBuffer) As Single
        MaxSigma = 0
        For Each pair As KeyValuePair(Of FatBendKey, Single()) In buffer
            If pair.Key.e = e Then MaxSigma = Math.Max(MaxSigma, pair.Value.Max())
        Next
    End Function
End Class
