Partial Public Class clsSectionShearForce_bas
    Property SectionForceList As Dictionary(Of clsSectionForce_bas.structkeySectionForce, structSectionShearForce)
        Get
            Return m_SectionForceList
        End Get
        Set(value As Dictionary(Of clsSectionForce_bas.structkeySectionForce, structSectionShearForce))
            m_SectionForceList = value
        End Set
    End Property
    Sub SetCount()
    End Sub
End Class
