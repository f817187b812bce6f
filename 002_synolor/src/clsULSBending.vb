Public Class clsULSBending
    Public Force As New clsSectionForce_bas(clsSectionForce_bas.enumType.ULSBending)
    Private m_ePathType As enumPathType
    Private m_DimConcrete As clsSectionConcreteULS

    Public Sub New(e As enumPathType, DimConcrete As clsSectionConcreteULS)
        m_ePathType = e
        m_DimConcrete = DimConcrete
    End Sub

    Public Sub Calc()
    End Sub
End Class
