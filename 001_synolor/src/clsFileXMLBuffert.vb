''' <summary>
''' A buffer of text rows over the file FilePath: AdRow and WriteFile write it, ReadFile, Reset and
''' GetRow read it row by row.
''' </summary>
Public Class clsFileXMLBuffert
    Private m_Rows As New List(Of String)
    Private m_iRow As Integer

    Public Property FilePath As String

    Public Sub AdRow(ByVal row As String)
        m_Rows.Add(row)
    End Sub
    Public Sub WriteFile()
        My.Computer.FileSystem.WriteAllText(FilePath, String.Join(vbCrLf, m_Rows) & vbCrLf, False)
    End Sub
    Public Sub ReadFile()
        m_Rows = New List(Of String)(IO.File.ReadAllLines(FilePath))
    End Sub
    Public Sub Reset()
        m_iRow = 0
    End Sub
    ''' <summary>
    ''' The next row; False after the last one.
    ''' </summary>
    Public Function GetRow(ByRef row As String) As Boolean
        If m_iRow >= m_Rows.Count Then Return False
        row = m_Rows(m_iRow)
        m_iRow += 1
        Return True
    End Function
End Class
