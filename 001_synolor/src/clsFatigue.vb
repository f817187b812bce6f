''' <summary>
''' Groups six CSV readers for fatigue section forces, covering permanent, variable and cyclic
''' loads, each split into bending and shear. ReadCsv hands the same two file-name arguments to
''' every reader in turn and then combines their SectionForceRead flags. MkTemplate forwards its one
''' argument to each reader's MkTemplate. All readers are built with the object, so either method
''' can be called at once.
''' </summary>
Public Class clsFatigue
    Public PermBending As New clsReadCsvFile(clsSectionForce_bas.enumType.FatPermBend)
    Public PermShear As New clsReadCsvFile(clsSectionForce_bas.enumType.FatPermShear)
    Public VarBending As New clsReadCsvFile(clsSectionForce_bas.enumType.FatVarBend)
    Public VarShear As New clsReadCsvFile(clsSectionForce_bas.enumType.FatVarShear)
    Public CyclicBending As New clsReadCsvFile(clsSectionForce_bas.enumType.FatCyclicBend)
    Public CyclicShear As New clsReadCsvFile(clsSectionForce_bas.enumType.FatCyclicShear)
    ''' <summary>
    ''' Stays False until ReadCsv runs; MkTemplate never changes it.
    ''' </summary>
    Public SectionForceRead As Boolean = False
    ''' <summary>
    ''' All six files are read before the flags are combined.
    ''' </summary>
    Public Sub ReadCsv(ByVal mFileLeeding As String, ByVal szFilNamelog As String)
        PermBending.ReadCsv(mFileLeeding, szFilNamelog)
        PermShear.ReadCsv(mFileLeeding, szFilNamelog)
        VarBending.ReadCsv(mFileLeeding, szFilNamelog)
        VarShear.ReadCsv(mFileLeeding, szFilNamelog)
        CyclicBending.ReadCsv(mFileLeeding, szFilNamelog)
        CyclicShear.ReadCsv(mFileLeeding, szFilNamelog)
        ' True only when all six permanent, variable and cyclic files read their section forces.
        SectionForceRead = PermBending.SectionForceRead And PermShear.SectionForceRead _
        And VarBending.SectionForceRead And VarShear.SectionForceRead _
        And CyclicBending.SectionForceRead And CyclicShear.SectionForceRead
    End Sub
    ''' <summary>
    ''' Visits the readers in the same order as ReadCsv.
    ''' </summary>
    Public Sub MkTemplate(ByVal mFileLeeding)
        PermBending.MkTemplate(mFileLeeding)
        PermShear.MkTemplate(mFileLeeding)
        VarBending.MkTemplate(mFileLeeding)
        VarShear.MkTemplate(mFileLeeding)
        CyclicBending.MkTemplate(mFileLeeding)
        CyclicShear.MkTemplate(mFileLeeding)
    End Sub

End Class
