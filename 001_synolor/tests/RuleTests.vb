Imports System.Globalization
Imports System.Threading

Public Class RuleTests

    <Fact>
    Sub Csv_numbers_read_alike_in_every_culture()
        ' Column 0 is named "a" and column 1 "b"; the header "b;x;a;" puts them at positions 2 and
        ' 0, so "2.25" is the text of a and "1200,5" that of b.
        Dim values As New clsReadCsvValues
        values.Cols = 2
        values.Col = 0
        values.ColName = "a"
        values.Col = 1
        values.ColName = "b"
        values.Init("b;x;a;")
        values.ValuesFromCsvString("1200,5;7;2.25;")
        Dim culture = Thread.CurrentThread.CurrentCulture
        Try
            ' Normalized turns both the comma and the point into the current separator, so CSng
            ' reads the same numbers under both cultures; Finally restores the thread's culture.
            For Each name As String In {"en-US", "sv-SE"}
                Thread.CurrentThread.CurrentCulture = New CultureInfo(name)
                Assert.Equal(1200.5!, CSng(values.GetColValue(1)))
                Assert.Equal(2.25!, CSng(values.GetColValue(0)))
            Next
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Sub New_sections_get_placeholders_whatever_was_loaded_before()
        Dim store As New clsSectionForce_bas(clsSectionForce_bas.enumType.ULSBending)
        store.AddMax(0, 0, New List(Of clsSectionForce_bas.structSectionForce_NMV) From {
            New clsSectionForce_bas.structSectionForce_NMV With {.NEdmin = -5, .MEdmin = -20, .VEdmin = -3, .NEdmax = 5, .MEdmax = 30, .VEdmax = 7}})
        Dim placeholder As New clsSectionForce_bas.structSectionForce_NMV With {.MEdmax = 0.1}
        Dim n1, m1, v1, n2, m2, v2 As Single
        ' The test expects a new section key to give only the placeholder row, MEdmax 0.1, after
        ' Add and after initialize, not the row stored by AddMax.
        store.Load(0, 0, n1, m1, v1, n2, m2, v2, "kN")
        store.Add(2)
        Assert.Equal(placeholder, store.GetRow(New clsSectionForce_bas.structkeySectionForce With {.Section = 1}))
        store.Load(0, 0, n1, m1, v1, n2, m2, v2, "kN")
        store.initialize(2)
        Assert.Equal(placeholder, store.GetRow(New clsSectionForce_bas.structkeySectionForce With {.Section = 0}))
    End Sub

    <Fact>
    Sub Shear_keeps_the_side_with_the_largest_absolute_shear_in_MN()
        Dim store As New clsSectionShearForce_bas(clsSectionShearForce_bas.enumType.ULSShear)
        Dim row As clsSectionShearForce_bas.structSectionForce_NMVV
        row.NEdmax = 1 : row.MEdmax = 2 : row.VEdmax = 50 : row.VpEdmax = 3
        row.NEdmin = -1 : row.MEdmin = -2 : row.VEdmin = -40 : row.VpEdmin = -3
        Dim second = row
        second.VEdmin = -80
        ' For section 0 the max side wins, 50 over 40; for section 1 the first row keeps 50 (a tie
        ' does not replace it) and the second row's -80 beats it, taking the min side.
        store.AddMax(0, 0, New List(Of clsSectionShearForce_bas.structSectionForce_NMVV) From {row})
        store.AddMax(0, 1, New List(Of clsSectionShearForce_bas.structSectionForce_NMVV) From {row, second})

        ' Stored in MN: 50 / 1000 = 0.05; GetForce multiplies back by 1000, and a missing key
        ' gives zeros.
        Assert.Equal(0.05!, store.m_SectionForceList.Values(0).VEd)
        Dim max = store.GetForce(0, 0)
        Assert.Equal({1.0!, 2.0!, 50.0!, 3.0!}, {max.NEd, max.MEd, max.VEd, max.VpEd})
        Dim min = store.GetForce(0, 1)
        Assert.Equal({-1.0!, -2.0!, -80.0!, -3.0!}, {min.NEd, min.MEd, min.VEd, min.VpEd})
        Assert.Equal(0.0!, store.GetForce(1, 0).VEd)
    End Sub
End Class
