''' <summary>
''' Names, reads and templates one section-force file for a clsSectionShearForce, and reports
''' through SectionForceRead whether the last read found that file.
''' </summary>
Public Class clsReadCsvFileShear
    Public SectionForceRead As Boolean = False
    Public force As clsSectionShearForce

    Public Sub New(e As clsSectionShearForce_bas.enumType)
        force = New clsSectionShearForce(e)
    End Sub

    Public Function GetFileName(mFileLeeding) As String

        ' Only ULSShear has its own suffix; every other type reads or writes the _Missing.csv
        ' name.
        Select Case force.Type
            Case clsSectionShearForce_bas.enumType.ULSShear
                Return mFileLeeding & "_ULSShear.csv"
        End Select
        Return mFileLeeding & "_Missing.csv"

    End Function
    Public Sub ReadCsv(mFileLeeding As String, szFilNamelog As String)
        Dim mFileName As String = GetFileName(mFileLeeding)
        SectionForceRead = False
        If My.Computer.FileSystem.FileExists(mFileName) Then
            force.GetValuesFromCsvFile(mFileName)
            My.Computer.FileSystem.WriteAllText(szFilNamelog, mFileName & vbCrLf, True)
            SectionForceRead = True
        End If
    End Sub
    Public Sub MkTemplate(mFileLeeding As String)
        Dim mFileName As String = GetFileName(mFileLeeding)
        force.MkTemplate(mFileName)
    End Sub


End Class
