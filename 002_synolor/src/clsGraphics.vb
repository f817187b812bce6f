''' <summary>
''' The figures that Print selection chooses.
''' </summary>
Public Class clsGraphics
    ''' <summary>
    ''' One clsCheckJN per figure, each holding whether that figure is chosen; the SLS MEd and NEd
    ''' flags below pair with these ULS ones.
    ''' </summary>
    Public ifPlane As New clsCheckJN
    Public ifULS_Force_MEd As New clsCheckJN
    Public ifULS_Force_NEd As New clsCheckJN
    Public ifSLS_Force_MEd As New clsCheckJN
    Public ifSLS_Force_NEd As New clsCheckJN
    Public ifULS_As_Requirement As New clsCheckJN
    Public ifULS_BendingSpecification As New clsCheckJN
    Public ifULS_ShearDesignForces As New clsCheckJN
    Public ifULS_Asw_Requirement As New clsCheckJN
    Public ifULS_Asw_Capacity As New clsCheckJN
    Public ifSLS_AsCalc_Curves As New clsCheckJN
    Public ifFatigueSst As New clsCheckJN
    ''' <summary>
    ''' Bending amount has a separate min and max flag, while shear amount has just one.
    ''' </summary>
    Public ifBendingAmount_min As New clsCheckJN
    Public ifBendingAmount_max As New clsCheckJN
    Public ifShearAmount As New clsCheckJN
End Class
