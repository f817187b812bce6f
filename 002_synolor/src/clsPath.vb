Partial Public Class clsPath
    ''' <summary>
    ''' Saves one section of a line read from a BRIGADE file: coord1 is its position along the line
    ''' (scrd) and coord2 the other plane coordinate. The height h is both the top and the bottom
    ''' height, and NEd acts at -h/2.
    ''' </summary>
    Public Sub Add(line As Integer, section As Integer, node As String, coord1 As Single, coord2 As Single, h As Single, bw As Single, Support As Boolean)
        DataAccess(line, section, node, coord1, coord2, h, h, bw, -h / 2, Support, "SAVE")
    End Sub
    ''' <summary>
    ''' "LOAD" and "SAVE" of a section with both plane coordinates, scrd and scrd2. LOAD of a
    ''' missing section and any other command return False and change nothing.
    ''' </summary>
    Public Function DataAccess(ByRef Line As Integer, ByRef Section As Integer, ByRef node As String, ByRef scrd As Single, ByRef scrd2 As Single, ByRef hok As Single,
                               ByRef huk As Single, ByRef bw As Single, ByRef Nexc As Single, ByRef Support As Boolean, ByRef COMND As String) As Boolean
        Dim key As SectionKey
        key.Line = Line
        key.Section = Section
        Dim v As TvarsnittBufferValue
        If COMND = "LOAD" Then
            If Not Lista.TryGetValue(key, v) Then Return False
            node = v.Node
            scrd = v.scrd
            scrd2 = v.scrd2
            hok = v.hok
            huk = v.huk
            bw = v.bw
            Nexc = v.Nexc
            Support = v.Support
            Return True
        End If
        If COMND <> "SAVE" Then Return False
        v.Node = node
        v.scrd = scrd
        v.scrd2 = scrd2
        v.hok = hok
        v.huk = huk
        v.bw = bw
        v.Nexc = Nexc
        v.Support = Support
        save(key, v)
        Return True
    End Function
    Public Sub GetMatt(line As Integer, section As Integer, e As enumEnvelope, ByRef Slut As Single, ByRef Teta As Single(), ByRef VEd0max As Single)
        ' For FatShear: Teta(1) the section height (hok for the min envelope, huk for max) and
        ' Teta(2) VRd,max of the section with its bars Cover inside the face. Slut and VEd0max are
        ' not set.
        Dim v As TvarsnittBufferValue = Value(line, section)
        Teta(1) = If(e = enumEnvelope.min, v.hok, v.huk)
        Teta(2) = synolorApp.Construction.ULSShear.VRdmax(v.bw, Teta(1) - synolorApp.Construction.BetongMaterial.Betong.Cover)
    End Sub
    ''' <summary>
    ''' The height for the envelope (hok for min, huk for max) and the depth en = Nexc at which NEd
    ''' acts, negative below the top face.
    ''' </summary>
    Public Sub GetMatt(line As Integer, section As Integer, e As enumEnvelope, ByRef geom As typeSectionGeometry)
        Dim v As TvarsnittBufferValue = Value(line, section)
        geom.h = If(e = enumEnvelope.min, v.hok, v.huk)
        geom.en = v.Nexc
    End Sub
    Public Sub Load(line As Integer, section As Integer, ByRef scrd As Single, ByRef Support As Boolean)
        Dim v As TvarsnittBufferValue = Value(line, section)
        scrd = v.scrd
        Support = v.Support
    End Sub
End Class
