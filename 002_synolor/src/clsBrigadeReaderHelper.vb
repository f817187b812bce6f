Partial Public Class clsBrigadeReaderHelper
    ''' <summary>
    ''' Reads a BRIGADE XML input file into an Input object.
    ''' </summary>
    Public Shared Function GetInputObject(fileName As String) As Input
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(Input))
        Using reader As New IO.StreamReader(fileName)
            Return CType(serializer.Deserialize(reader), Input)
        End Using
    End Function
    ''' <summary>
    ''' Adds one row with the max side from max and the min side from min, in kN as in the file.
    ''' </summary>
    Public Shared Sub CreateStruct(max As Mmax, min As Mmin, list As List(Of clsSectionForce_bas.structSectionForce_NMV))
        Dim s As clsSectionForce_bas.structSectionForce_NMV
        s.NEdmax = CSng(max.N)
        s.MEdmax = CSng(max.M)
        s.VEdmax = CSng(max.V)
        s.NEdmin = CSng(min.N)
        s.MEdmin = CSng(min.M)
        s.VEdmin = CSng(min.V)
        list.Add(s)
    End Sub
    ''' <summary>
    ''' As for moments: the row of the shear extremes, max side from Vmax and min side from Vmin.
    ''' </summary>
    Public Shared Sub CreateStruct(max As Vmax, min As Vmin, list As List(Of clsSectionForce_bas.structSectionForce_NMV))
        Dim s As clsSectionForce_bas.structSectionForce_NMV
        s.NEdmax = CSng(max.N)
        s.MEdmax = CSng(max.M)
        s.VEdmax = CSng(max.V)
        s.NEdmin = CSng(min.N)
        s.MEdmin = CSng(min.M)
        s.VEdmin = CSng(min.V)
        list.Add(s)
    End Sub
    ''' <summary>
    ''' Adds one shear row with Vp on both sides, in kN as in the file.
    ''' </summary>
    Public Shared Sub CreateStruct_V(max As Vmax, min As Vmin, list As List(Of clsSectionShearForce_bas.structSectionForce_NMVV))
        Dim s As clsSectionShearForce_bas.structSectionForce_NMVV
        s.NEdmax = CSng(max.N)
        s.MEdmax = CSng(max.M)
        s.VEdmax = CSng(max.V)
        s.VpEdmax = CSng(max.Vp)
        s.NEdmin = CSng(min.N)
        s.MEdmin = CSng(min.M)
        s.VEdmin = CSng(min.V)
        s.VpEdmin = CSng(min.Vp)
        list.Add(s)
    End Sub
    ''' <summary>
    ''' The element's direction: the unit vector from its first node to its second. A node not (yet)
    ''' in nodes counts as lying at the origin; two coinciding nodes leave the direction 0.
    ''' </summary>
    Public Shared Sub CalculateDirectionData(el As Element, nodes As Dictionary(Of Integer, structNodeCoord), ByRef direction As StructNodeDirection)
        Dim n1, n2 As structNodeCoord
        nodes.TryGetValue(CInt(el.Node1), n1)
        nodes.TryGetValue(CInt(el.Node2), n2)
        Dim dx As Single = n2.XCoord - n1.XCoord
        Dim dy As Single = n2.YCoord - n1.YCoord
        Dim dz As Single = n2.ZCoord - n1.ZCoord
        Dim length As Single = CSng(Math.Sqrt(dx * dx + dy * dy + dz * dz))
        If length > 0 Then
            direction.XDir = dx / length
            direction.YDir = dy / length
            direction.ZDir = dz / length
        End If
    End Sub
End Class
