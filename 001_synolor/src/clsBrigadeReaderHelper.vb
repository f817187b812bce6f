Public Class clsBrigadeReaderHelper
    ''' <summary>
    ''' Writes data to path as a BRIGADE XML input file.
    ''' </summary>
    Public Shared Sub WriteInputObject(path As String, data As Input)
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(Input))
        Using writer As New IO.StreamWriter(path)
            serializer.Serialize(writer, data)
        End Using
    End Sub
End Class
