''' <summary>
''' Groups four CSV readers, one for each enum type of class A and B bending and shear, and runs
''' them together with the same leading path and log file. SectionForceRead sums up whether they all
''' read.
''' </summary>
Public Class clsClassification
    Public ClassA_Bend As New clsReadCsvFile(clsSectionForce_bas.enumType.ClassA_Bend)
    Public ClassA_Shear As New clsReadCsvFile(clsSectionForce_bas.enumType.ClassA_Shear)

    Public ClassB_Bend As New clsReadCsvFile(clsSectionForce_bas.enumType.ClassB_Bend)
    Public ClassB_Shear As New clsReadCsvFile(clsSectionForce_bas.enumType.ClassB_Shear)
    Public SectionForceRead As Boolean = False
    Public Sub ReadCsv(ByVal mFileLeeding As String, ByVal szFilNamelog As String)
        ClassA_Bend.ReadCsv(mFileLeeding, szFilNamelog)
        ClassA_Shear.ReadCsv(mFileLeeding, szFilNamelog)

        ClassB_Bend.ReadCsv(mFileLeeding, szFilNamelog)
        ClassB_Shear.ReadCsv(mFileLeeding, szFilNamelog)

        ' True only when all four readers report True; one reader reporting False leaves it False.
        SectionForceRead = ClassA_Bend.SectionForceRead And ClassA_Shear.SectionForceRead _
        And ClassB_Bend.SectionForceRead And ClassB_Shear.SectionForceRead
    End Sub
    ''' <summary>
    ''' mFileLeeding has no declared type here and is passed unchanged to each reader.
    ''' </summary>
    Public Sub MkTemplate(ByVal mFileLeeding)
        ClassA_Bend.MkTemplate(mFileLeeding)
        ClassA_Shear.MkTemplate(mFileLeeding)

        ClassB_Bend.MkTemplate(mFileLeeding)
        ClassB_Shear.MkTemplate(mFileLeeding)
    End Sub

End Class
