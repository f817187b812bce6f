''' <summary>
''' Finds the geometry CSV from the leading path plus a fixed suffix, and hands it to a clsPath
''' object to read or to write as a template.
''' </summary>
Public Class clsGeometry
    Public path As New clsPath
    Public Function GetFileName(ByVal mFileLeeding) As String
        ' E.g. "Proj" gives "Proj_Geometry.csv".
        Return mFileLeeding & "_Geometry.csv"
    End Function
    Public Sub ReadCsv(ByVal mFileLeeding As String, ByVal szFilNamelog As String)
        'mFileLeeding är "Filepath\Filename"
        Dim FileName As String = GetFileName(mFileLeeding)
        ' A missing file is passed over: nothing is read and nothing is logged.
        If My.Computer.FileSystem.FileExists(FileName) Then
            path.GetValuesFromCsvFile(FileName)
            ' True appends the file name to the log.
            My.Computer.FileSystem.WriteAllText(szFilNamelog, FileName & vbNewLine, True)
        End If
    End Sub
    Public Sub MkTemplate(ByVal mFileLeeding As String)
        'mFileLeeding är "Filepath\Filename"
        Dim FileName As String = GetFileName(mFileLeeding)
        path.MkTemplate(FileName)

    End Sub

End Class
