Public Class clsReportstd
    ''' <summary>
    ''' True when section iSection is printed. With n = 0 (GetAntalsnitt) every section prints;
    ''' otherwise every support section and n evenly spaced sections between two supports, the
    ''' supports read on the first line that has the section. Before the first and after the last
    ''' support the line's end sections stand in for supports.
    ''' </summary>
    Public Function omUtSnitt(ByVal iSection As Integer) As Boolean
        Dim n As Integer = 0
        GetAntalsnitt(n)
        If n = 0 Then Return True
        For Each iLine As Integer In clsLines.Lines
            Dim Stod As New List(Of Boolean)
            Dim bSupport As Boolean
            Dim i As Integer = 0
            While synolorApp.Construction.Geometry.path.DataAccess(iLine, i, Nothing, 0, 0, 0, 0, 0, bSupport, "LOAD")
                Stod.Add(bSupport)
                i += 1
            End While
            If iSection < Stod.Count Then
                Dim iFirst As Integer = Math.Max(Stod.LastIndexOf(True, iSection), 0)
                Dim iLast As Integer = Stod.IndexOf(True, iSection)
                If iLast = -1 Then iLast = Stod.Count - 1
                If iSection = iFirst Or iSection = iLast Then Return True
                For k As Integer = 1 To n
                    If iFirst + CInt(Math.Round(k * (iLast - iFirst) / (n + 1))) = iSection Then Return True
                Next
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Gives n, the number of sections printed between two supports (Antalsnitt in synolor);
    ''' without a body n stays 0.
    ''' </summary>
    Partial Private Sub GetAntalsnitt(ByRef n As Integer)
    End Sub
End Class
