''' <summary>
''' One reinforcement: the lines it covers, its bending and shear reinforcement per section.
''' </summary>
Public Class clsReinforcment
    Public Lines As New clsLines
    Public NoOfSections As Integer
    Public AsBending As New clsAsBending
    Public AsShear As New clsAsShear
    Public ShearBuffer As New clsShearBuffer
    Public ShearBuffer_ref As New clsShearBuffer
    Public ShearDimList As New clsShearDimList
    Public ifShearResultant As New clsCheckJN
    Public Property ShearResultant As Boolean

    ''' <summary>
    ''' Per section, the largest top and bottom areas that ULS bending needs on any of the
    ''' reinforcement's lines, at the smallest effective depth among them.
    ''' </summary>
    Public Sub GenAsBending()
        Dim req As clsULSBending.structAsReq
        For iSection As Integer = 0 To NoOfSections - 1
            Dim d1 As Single = Single.MaxValue, As1 As Single = 0, d2 As Single = Single.MaxValue, As2 As Single = 0
            For Each iLine As Integer In Lines.All
                Dim key As New clsSectionForce_bas.structkeySectionForce With {.Line = iLine, .Section = iSection}
                If synolorApp.Construction.ULSBending.AsReq.TryGetValue(key, req) Then
                    d1 = Math.Min(d1, req.dTop) : As1 = Math.Max(As1, req.AsTop)
                    d2 = Math.Min(d2, req.dBottom) : As2 = Math.Max(As2, req.AsBottom)
                End If
            Next
            If As1 + As2 > 0 Then AsBending.CalcActual.DataAccess(iSection, d1, As1, d2, As2, "SAVE")
        Next
    End Sub
    ''' <summary>
    ''' Writes the stirrup ranges under the reinforcement's place in the model's list.
    ''' </summary>
    Public Sub SetIndataParam()
        AsShear.Data.SetIndataParam(synolorApp.Construction.ListOfReinforcement.IndexOf(Me))
    End Sub
    ''' <summary>
    ''' True once after the stirrup ranges have been changed.
    ''' </summary>
    Public Function Modifierad() As Boolean
        Return AsShear.Data.Modifierad()
    End Function
    Public Sub GetIndataParam()
        AsShear.Data.GetIndataParam(synolorApp.Construction.ListOfReinforcement.IndexOf(Me))
    End Sub
End Class

Public Class clsAsBending
    Public CalcActual As New clsAsActualBendingBuffer
End Class

''' <summary>
''' The bending reinforcement per section: effective depth (m) and area (m2 over the width bw) of the
''' top (d1, As1) and bottom (d2, As2) bars.
''' </summary>
Public Class clsAsActualBendingBuffer
    Private buffer As New Dictionary(Of Integer, Single())

    ''' <summary>
    ''' "LOAD" copies a section's values into the arguments, "SAVE" stores them; a missing section or
    ''' another command returns False and changes nothing.
    ''' </summary>
    Public Function DataAccess(ByRef Section As Integer, ByRef d1 As Single, ByRef As1 As Single, ByRef d2 As Single, ByRef As2 As Single, ByRef COMND As String) As Boolean
        Dim v As Single() = Nothing
        If COMND = "LOAD" AndAlso buffer.TryGetValue(Section, v) Then
            d1 = v(0) : As1 = v(1) : d2 = v(2) : As2 = v(3)
            Return True
        ElseIf COMND = "SAVE" Then
            buffer(Section) = {d1, As1, d2, As2}
            Return True
        End If
        Return False
    End Function
End Class

''' <summary>
''' The shear reinforcement: the user's stirrup ranges in Data, and per line and section the values
''' ULS shear worked out: effective depth scrd, VRd,c as VEd0, stirrup angle alpha in degrees as
''' Teta, and the stirrups needed, Asw in m2 per m.
''' </summary>
Public Class clsAsShear
    Public Data As New clsAsShearBuffer
    Private buffer As New Dictionary(Of clsSectionForce_bas.structkeySectionForce, Single())

    ''' <summary>
    ''' "LOAD" and "SAVE" as clsAsActualBendingBuffer.DataAccess.
    ''' </summary>
    Public Function DataAccess(ByRef Line As Integer, ByRef Section As Integer, ByRef scrd As Single, ByRef VEd0 As Single, ByRef Teta As Single, ByRef Asw As Single, ByRef COMND As String) As Boolean
        Dim key As New clsSectionForce_bas.structkeySectionForce With {.Line = Line, .Section = Section}
        Dim v As Single() = Nothing
        If COMND = "LOAD" AndAlso buffer.TryGetValue(key, v) Then
            scrd = v(0) : VEd0 = v(1) : Teta = v(2) : Asw = v(3)
            Return True
        ElseIf COMND = "SAVE" Then
            buffer(key) = {scrd, VEd0, Teta, Asw}
            Return True
        End If
        Return False
    End Function
End Class

Public Class clsShearBuffer
    Public bShearResultant As Boolean
    ''' <summary>
    ''' The stirrups needed, Asw in m2 per m, per line and section from the last shear calculation.
    ''' </summary>
    Public Asw As New Dictionary(Of clsSectionForce_bas.structkeySectionForce, Single)
End Class

Public Class clsShearDimList
    Public Sub init(NoOfSections As Integer)
    End Sub
End Class
