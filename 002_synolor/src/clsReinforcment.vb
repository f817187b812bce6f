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

    Public Sub GenAsBending()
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

Public Class clsAsActualBendingBuffer
    Public Function DataAccess(ByRef Section As Integer, ByRef d1 As Single, ByRef As1 As Single, ByRef d2 As Single, ByRef As2 As Single, ByRef COMND As String) As Boolean
    End Function
End Class

Public Class clsAsShear
    Public Data As New clsAsShearBuffer

    Public Function DataAccess(ByRef Line As Integer, ByRef Section As Integer, ByRef scrd As Single, ByRef VEd0 As Single, ByRef Teta As Single, ByRef Asw As Single, ByRef COMND As String) As Boolean
    End Function
End Class

Public Class clsShearBuffer
    Public bShearResultant As Boolean
End Class

Public Class clsShearDimList
    Public Sub init(NoOfSections As Integer)
    End Sub
End Class
