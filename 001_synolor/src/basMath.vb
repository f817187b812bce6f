Public Module basMath
    ''' <summary>
    ''' Linear interpolation: y at x on the line through (x1, y1) and (x2, y2).
    ''' </summary>
    Public Function YIntp(x1 As Single, y1 As Single, x2 As Single, y2 As Single, x As Single) As Single
        Return y1 + (y2 - y1) * (x - x1) / (x2 - x1)
    End Function
End Module
