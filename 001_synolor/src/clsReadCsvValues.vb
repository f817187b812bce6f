''' <summary>
''' Reads the values of one ';'-separated row by column name. Col and ColName name the wanted
''' columns, Init finds them in the header row, ValuesFromCsvString splits a data row and
''' GetColValue gives the text of a wanted column.
''' </summary>
Public Class clsReadCsvValues
    Private m_ColName As New Dictionary(Of Integer, String)
    Private m_ColPos As New Dictionary(Of Integer, Integer)
    Private m_Values() As String = {}

    Public Property Cols As Integer
    Public Property Col As Integer

    Public Property ColName As String
        Get
            Return m_ColName(Col)
        End Get
        Set(value As String)
            m_ColName(Col) = value
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Sub Init(ByVal headerRow As String)
        Dim heads As List(Of String) = headerRow.Split(";"c).Select(Function(s) s.Trim()).ToList()
        m_ColPos.Clear()
        For Each pair As KeyValuePair(Of Integer, String) In m_ColName
            m_ColPos(pair.Key) = heads.IndexOf(pair.Value)
        Next
    End Sub

    Public Sub ValuesFromCsvString(ByVal row As String)
        m_Values = row.Split(";"c)
    End Sub

    ''' <summary>
    ''' The text of column col in the current row (see clsFlyttal.Normalized), Nothing when the
    ''' header lacks it.
    ''' </summary>
    Public Function GetColValue(ByVal col As Integer) As String
        Dim pos As Integer = m_ColPos(col)
        If pos < 0 Or pos >= m_Values.Length Then Return Nothing
        Return clsFlyttal.Normalized(m_Values(pos))
    End Function
End Class
