''' <summary>
''' The cross-section: type, height and web width in metres.
''' </summary>
Public Class clsTvarsnitt
    Public Property Typ As enumTvarSnittsTyper = enumTvarSnittsTyper.eRegtangulart
    Public h As New clsFlyttal(0.1, 20, "0.000", 1)
    Public bw As New clsFlyttal(0.1, 50, "0.000", 1)

    ''' <summary>
    ''' Takes h and bw from the first section of the model's first line, as the BRIGADE reader does
    ''' from the first node; an empty model leaves them.
    ''' </summary>
    Public Sub GenSection()
        Dim node As String = Nothing
        Dim scrd, hok, huk, width, Nexc As Single
        Dim Support As Boolean
        If clsLines.Count() > 0 AndAlso synolorApp.Construction.Geometry.path.DataAccess(clsLines.Lines(0), 0, node, scrd, hok, huk, width, Nexc, Support, "LOAD") Then
            h.num = hok
            bw.num = width
        End If
    End Sub
    Public Sub SetIndataParam()
    End Sub
    Public Function Modifierad_SetIndataParam() As Boolean
    End Function
End Class
