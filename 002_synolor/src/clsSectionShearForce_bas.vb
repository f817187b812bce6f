Partial Public Class clsSectionShearForce_bas
    Property SectionForceList As Dictionary(Of clsSectionForce_bas.structkeySectionForce, structSectionShearForce)
        Get
            Return m_SectionForceList
        End Get
        Set(value As Dictionary(Of clsSectionForce_bas.structkeySectionForce, structSectionShearForce))
            m_SectionForceList = value
        End Set
    End Property
    ''' <summary>
    ''' Per line, the highest section held in the list, as in clsSectionForce_bas.
    ''' </summary>
    Protected CountList As New Dictionary(Of Integer, Integer)
    ''' <summary>
    ''' Rebuilds CountList from the list, so that it matches a list that has been replaced.
    ''' </summary>
    Sub SetCount()
        CountList.Clear()
        For Each key In m_SectionForceList.Keys
            If Not CountList.ContainsKey(key.Line) OrElse CountList(key.Line) < key.Section Then CountList(key.Line) = key.Section
        Next
    End Sub
End Class
