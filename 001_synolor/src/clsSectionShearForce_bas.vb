''' <summary>
''' Shear section forces per line and section, one governing row each, stored in MN and MNm.
''' </summary>
Public Class clsSectionShearForce_bas
    Public Enum enumType
        ULSShear
        ClassA_Shear
        ClassB_Shear
    End Enum
    Public Property Type As enumType = enumType.ULSShear

    Public Structure structSectionForce_NMVV
        Public NEdmin As Single
        Public MEdmin As Single
        Public VEdmin As Single
        Public VpEdmin As Single
        Public NEdmax As Single
        Public MEdmax As Single
        Public VEdmax As Single
        Public VpEdmax As Single
    End Structure

    Public Structure structSectionShearForce
        Public NEd As Single
        Public MEd As Single
        Public VEd As Single
        Public VpEd As Single
    End Structure

    Public m_SectionForceList As New Dictionary(Of clsSectionForce_bas.structkeySectionForce, structSectionShearForce)

    Public Sub New(e As enumType)
        Type = e
    End Sub

    Sub Clear()
        m_SectionForceList.Clear()
    End Sub

    ''' <summary>
    ''' Keeps the max or min side of the row with the largest absolute VEd, with its N, M and Vp.
    ''' On a tie the earlier row, and in a row the max side, is kept. ForceList is in kN.
    ''' </summary>
    Sub AddMax(ByRef Line As Integer, ByRef Section As Integer, ByRef ForceList As List(Of structSectionForce_NMVV))
        Dim key As clsSectionForce_bas.structkeySectionForce
        Dim SectionForce As structSectionShearForce
        Dim First As Boolean = True

        key.Line = Line
        key.Section = Section
        For Each s In ForceList
            If First Or Math.Abs(s.VEdmax) > Math.Abs(SectionForce.VEd) Then
                SectionForce.NEd = s.NEdmax
                SectionForce.MEd = s.MEdmax
                SectionForce.VEd = s.VEdmax
                SectionForce.VpEd = s.VpEdmax
            End If
            If Math.Abs(s.VEdmin) > Math.Abs(SectionForce.VEd) Then
                SectionForce.NEd = s.NEdmin
                SectionForce.MEd = s.MEdmin
                SectionForce.VEd = s.VEdmin
                SectionForce.VpEd = s.VpEdmin
            End If
            First = False
        Next
        With SectionForce
            .NEd = .NEd / 1000
            .MEd = .MEd / 1000
            .VEd = .VEd / 1000
            .VpEd = .VpEd / 1000
        End With
        m_SectionForceList.Add(key, SectionForce)
    End Sub

    ''' <summary>
    ''' In kN rounded to two decimals; zeros when the line and section are missing.
    ''' </summary>
    Function GetForce(ByRef Line As Integer, ByRef Section As Integer) As structSectionShearForce
        Dim k As clsSectionForce_bas.structkeySectionForce
        k.Line = Line
        k.Section = Section
        GetForce = Nothing
        m_SectionForceList.TryGetValue(k, GetForce)
        GetForce.NEd = Math.Round(GetForce.NEd * 1000, 2)
        GetForce.MEd = Math.Round(GetForce.MEd * 1000, 2)
        GetForce.VEd = Math.Round(GetForce.VEd * 1000, 2)
        GetForce.VpEd = Math.Round(GetForce.VpEd * 1000, 2)
    End Function

    Public Overridable Sub GetValuesFromCsvFile(szFilePath As String)
    End Sub
End Class
