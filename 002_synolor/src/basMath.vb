Partial Public Module basMath
    Public Function pi() As Double
        Return Math.PI
    End Function
    Public Function Grd2Rad(deg As Single) As Single
        Return CSng(deg * Math.PI / 180)
    End Function
    Public Function Rad2Grd(rad As Single) As Single
        Return CSng(rad * 180 / Math.PI)
    End Function
    ''' <summary>
    ''' Tan(0) is 0, so an angle of 0 gives positive infinity in Double.
    ''' </summary>
    Public Function cotrad(rad As Single) As Double
        Return 1 / Math.Tan(rad)
    End Function
    ''' <summary>
    ''' Same value as Cot, narrowed to Single.
    ''' </summary>
    Public Function COTgrd(deg As Single) As Single
        Return CSng(cotrad(Grd2Rad(deg)))
    End Function
    Public Function Cot(deg As Single) As Double
        Return cotrad(Grd2Rad(deg))
    End Function
    ''' <summary>
    ''' Inverse cotangent in degrees on the branch 90 to 180 for x >= 0, so that 180 - Acot(Cot(t))
    ''' gives t back.
    ''' </summary>
    Public Function Acot(x As Single) As Double
        ' Atan maps x to -90..90, shifted here to 0..180: x = 1 gives 135, and 180 - 135 = 45, the
        ' angle whose Cot is 1; x = 0 gives 90.
        Return 90 + Math.Atan(x) * 180 / Math.PI
    End Function
    Public Function Max(a As Single, b As Single) As Single
        Return Math.Max(a, b)
    End Function
End Module
