''' <summary>
''' Picks the file name for one kind of section force and reads that file into a clsSectionForce, or
''' writes a sample file under the same name. GetFileName appends a suffix chosen by the force's
''' type to the given base path. ReadCsv and MkTemplate both go through GetFileName, so the read and
''' template files share a name. SectionForceRead tells callers whether the last ReadCsv found its
''' file.
''' </summary>
Public Class clsReadCsvFile
    Public SectionForceRead As Boolean = False
    Public force As clsSectionForce

    Public Sub New(e As clsSectionForce_bas.enumType)
        force = New clsSectionForce(e)
    End Sub

    Public Function GetFileName(mFileLeeding) As String

        ' Each listed type maps to its own suffix. A type not listed falls through to
        ' _Missing.csv, so base "beam" gives "beam_Missing.csv".
        Select Case force.Type
            Case clsSectionForce_bas.enumType.ULSBending
                Return mFileLeeding & "_ULSBending.csv"
            Case clsSectionForce_bas.enumType.ULSShear
                Return mFileLeeding & "_ULSShear.csv"
            Case clsSectionForce_bas.enumType.SLSCrackWidth
                Return mFileLeeding & "_SLSCrackWidth.csv"
            Case clsSectionForce_bas.enumType.SLSCrackControl
                Return mFileLeeding & "_SLSCrackControl.csv"
            Case clsSectionForce_bas.enumType.FatPermBend
                Return mFileLeeding & "_Fat_PermBending.csv"
            Case clsSectionForce_bas.enumType.FatPermShear
                Return mFileLeeding & "_Fat_PermShear.csv"
            Case clsSectionForce_bas.enumType.FatVarBend
                Return mFileLeeding & "_Fat_VarBending.csv"
            Case clsSectionForce_bas.enumType.FatVarShear
                Return mFileLeeding & "_Fat_VarShear.csv"
            Case clsSectionForce_bas.enumType.FatCyclicBend
                Return mFileLeeding & "_Fat_CyclicBending.csv"
            Case clsSectionForce_bas.enumType.FatCyclicShear
                Return mFileLeeding & "_Fat_CyclicShear.csv"
            Case clsSectionForce_bas.enumType.ClassA_Bend
                Return mFileLeeding & "_ClassA_Bend.csv"
            Case clsSectionForce_bas.enumType.ClassA_Shear
                Return mFileLeeding & "_ClassA_Shear.csv"
            Case clsSectionForce_bas.enumType.ClassB_Bend
                Return mFileLeeding & "_ClassB_Bend.csv"
            Case clsSectionForce_bas.enumType.ClassB_Shear
                Return mFileLeeding & "_ClassB_Shear.csv"
        End Select
        Return mFileLeeding & "_Missing.csv"

    End Function
    Public Sub ReadCsv(mFileLeeding As String, szFilNamelog As String)
        Dim mFileName As String = GetFileName(mFileLeeding)
        ' Reset first, so a missing file reports False even after an earlier successful read. A
        ' missing file is skipped with nothing logged.
        SectionForceRead = False
        If My.Computer.FileSystem.FileExists(mFileName) Then
            force.GetValuesFromCsvFile(mFileName)
            ' Appends the file name and a line break to the log, keeping earlier entries.
            My.Computer.FileSystem.WriteAllText(szFilNamelog, mFileName & vbCrLf, True)
            SectionForceRead = True
        End If
    End Sub
    Public Sub MkTemplate(mFileLeeding As String)
        Dim mFileName As String = GetFileName(mFileLeeding)
        force.MkTemplate(mFileName)
    End Sub


End Class
