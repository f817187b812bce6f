''' <summary>
''' The parts of the report that Print selection chooses.
''' </summary>
Partial Public Class clsReportstd
    Public Property IncludeULSBending As Boolean = True
    Public Property IncludeULSShear As Boolean = True
    Public Property IncludeSLSBending As Boolean = True
    Public Property IncludeSLSCrackControl As Boolean = True
    Public Property IncludeFatigue As Boolean = True
    ''' <summary>
    ''' Number of sections printed between two supports; 0 prints all.
    ''' </summary>
    Public Antalsnitt As New clsFlyttal(0, MaxAntalSnitt, "##0", 0)
    Private Sub GetAntalsnitt(ByRef n As Integer)
        n = CInt(Antalsnitt.num)
    End Sub
End Class
