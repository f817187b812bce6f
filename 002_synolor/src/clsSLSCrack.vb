' Stand-in: nothing in the program reads what crack width and crack control would compute, so their Calc does nothing.
Public Class clsSLSCrackWidth
    Public Force As New clsSectionForce_bas(clsSectionForce_bas.enumType.SLSCrackWidth)
    Public Fieff As New clsFlyttal(0, 5, "0.00", 1)

    Public Sub Calc(ULSBending As clsULSBending, SLSCrackControl As clsSLSCrackControl)
    End Sub
    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
    End Function
End Class

Public Class clsSLSCrackControl
    Public Force As New clsSectionForce_bas(clsSectionForce_bas.enumType.SLSCrackControl)
    Public Fieff As New clsFlyttal(0, 5, "0.00", 1)

    Public Sub Calc(Lines As List(Of Integer), NoOfSections As Integer, CalcActual As clsAsActualBendingBuffer)
    End Sub
    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
    End Function
End Class
