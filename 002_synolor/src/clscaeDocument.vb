''' <summary>
''' What synolor alone needs of the report document: pages, and the text for the design window.
''' </summary>
Partial Public Class clscaeDocument
    ''' <summary>
    ''' The same as PrintHeading(); n, the rows about to be written, does not change it.
    ''' </summary>
    Function PrintHeading(n As Integer) As Boolean
        Return PrintHeading()
    End Function
    ''' <summary>
    ''' A new page shows as an empty row in the text; the open table's column headings are due
    ''' again.
    ''' </summary>
    Sub MakeNewPage()
        AddText("")
        m_bHeading = m_bTable
    End Sub
    ''' <summary>
    ''' Empties the document for a new report.
    ''' </summary>
    Sub Clear()
        m_Rows.Clear()
        EndTable()
    End Sub
    ''' <summary>
    ''' The report, its rows joined by line breaks.
    ''' </summary>
    ReadOnly Property Text As String
        Get
            Return String.Join(vbCrLf, m_Rows)
        End Get
    End Property
End Class
