Public Class clsULSShear
    Public Force As New clsSectionShearForce_bas(clsSectionShearForce_bas.enumType.ULSShear)
    Private m_ePathType As enumPathType
    Private m_DimConcrete As clsSectionConcreteULS

    Public Sub New(e As enumPathType, DimConcrete As clsSectionConcreteULS)
        m_ePathType = e
        m_DimConcrete = DimConcrete
    End Sub

    Public Sub Calc(Lines As List(Of Integer), ULSBending As clsULSBending, ShearBuffer As clsShearBuffer)
    End Sub
    Public Sub Calc(Lines As List(Of Integer), NoOfSections As Integer, CalcActual As clsAsActualBendingBuffer,
                    AsShear As clsAsShear, ShearBuffer As clsShearBuffer, ShearDimList As clsShearDimList)
    End Sub
End Class
