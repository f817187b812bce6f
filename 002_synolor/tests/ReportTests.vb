''' <summary>
''' Builds a small bridge model the way the program does at startup, then tests the text report its
''' main window writes, the Fortran-like format codes of clscaeDocument, when table column headings
''' are due, and how Antalsnitt thins the printed sections. Model fills shared state under
''' synolorApp and opens frmMain. Each report test then sets the Reportstd switches and clicks the
''' Report menu, because the text is rebuilt only on that click. The "synolor" collection keeps
''' xUnit from running these tests in parallel with StartTests, which replace the same globals.
''' </summary>
<Collection("synolor")>
Public Class ReportTests

    ''' <summary>
    ''' Started as the program starts, with one line of 11 sections (supports at sections 1, 6 and
    ''' 11), ULS and the six fatigue forces in kN, and one reinforcement; Palmgren-Miner.
    ''' </summary>
    Private Shared Function Model() As frmMain
        Dim f As frmMain = StartTests.Start()
        With synolorApp.Construction
            For s As Integer = 0 To 10
                ' Section s is named s in two digits and lies at 2·s. Supports are where s Mod 5 =
                ' 0, so s = 0, 5 and 10.
                .Geometry.path.DataAccess(0, s, s.ToString("00"), s * 2.0!, 1.2!, 1.1!, 3.0!, -0.6!, s Mod 5 = 0, "SAVE")
                ' MEd depends on s, so each printed row shows which section it came from. For s =
                ' 2 the moments are -202 and 102.
                Dim rows As New List(Of clsSectionForce_bas.structSectionForce_NMV) From {
                    New clsSectionForce_bas.structSectionForce_NMV With {.NEdmin = -10.5!, .MEdmin = -200 - s, .VEdmin = -30, .NEdmax = 5, .MEdmax = 100 + s, .VEdmax = 40}}
                ' All seven force sets get the same single row for this section.
                For Each force As clsSectionForce_bas In {.ULSBending.Force, .Fatigue.PermBending, .Fatigue.PermShear, .Fatigue.VarBending,
                                                          .Fatigue.VarShear, .Fatigue.CyclicBending, .Fatigue.CyclicShear}
                    force.AddMax(0, s, rows)
                Next
            Next
            ' The line's name appears as the first column of each table row.
            clsLines.desc.Add("000")
            .AddReinforcment()
            .Fatigue.Metod = enumMethod.eMethod_Palmgren_Miner_rule
        End With
        f.Show()
        Return f
    End Function

    <Fact>
    Sub Report_shows_the_chosen_parts_for_the_chosen_sections()
        Using f = Model()
            With synolorApp.Construction.Reportstd
                .IncludeULSBending = True
                .IncludeSLSBending = False
                .IncludeSLSCrackControl = False
                .IncludeFatigue = True
                f.mnuReport.PerformClick()
                Dim report As String = f.txtReport.Text
                Assert.Contains("ULS Bending" & vbCrLf & vbCrLf & "Line Section   NEd      MEd      VEd     NEd       MEd      VEd", report)
                ' Section 3 with MEd -202.0 is s = 2, so the report numbers sections from 1.
                Assert.Contains(vbCrLf & "000     3     -10.5   -202.0    -30.0      5.0    102.0     40.0" & vbCrLf, report)
                Assert.Contains("Fatigue Palmgren Miner rule", report)
                Assert.Contains("Mandrel Diameter...................................   64  mm", report)
                Assert.Contains("Lambda s support................................... 1.00", report)
                Assert.Contains("Number of cycles...................................  1000*10^3", report)
                Assert.Contains("Fatigue, Sections forces cyclic bend", report)
                Assert.Contains("Fatigue reinforcement bending, (Ec2 NN.101/NN.106)", report)
                Assert.Contains("Fatigue bending shear, expression (Ec2 6.87 & 6.79)", report)
                ' With Antalsnitt unset, each of the 11 sections gets a row.
                Assert.Equal(11, Rows(report, "ULS Bending"))

                .IncludeFatigue = False
                f.mnuReport.PerformClick()
                ' Excluding fatigue removes every mention of the word, headings included.
                Assert.DoesNotContain("Fatigue", f.txtReport.Text)

                ' This gives the three supports plus one section in each of the two spans, so 5
                ' rows.
                .Antalsnitt.num = 1
                f.mnuReport.PerformClick()
                Assert.Equal(5, Rows(f.txtReport.Text, "ULS Bending"))
            End With
        End Using
    End Sub

    <Fact>
    Sub Report_on_a_road_bridge_first_calculates_the_factors_it_prints()
        Using f = Model()
            ' No separate calculation is called, so the factor column can only appear if the
            ' report computes it.
            synolorApp.Construction.Fatigue.Metod = enumMethod.eMethod_NN2Road_bridge
            f.mnuReport.PerformClick()
            Assert.Contains("Fatigue Road bridge NN2", f.txtReport.Text)
            Assert.Contains("VEd    Fakt", f.txtReport.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The rows of line 000 in the table under the heading.
    ''' </summary>
    Private Shared Function Rows(report As String, heading As String) As Integer
        ' The table runs from the first occurrence of the heading to the first two blank lines.
        ' The heading must be present, because Substring of IndexOf's -1 throws.
        Dim table As String = report.Substring(report.IndexOf(heading)).Split({vbCrLf & vbCrLf & vbCrLf}, StringSplitOptions.None)(0)
        Return table.Split({vbCrLf}, StringSplitOptions.None).Count(Function(r) r.StartsWith("000 "))
    End Function

    <Fact>
    Sub Format_codes_place_text_and_numbers_with_a_decimal_point()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Swedish culture writes a decimal comma, so the expected points show that the formatting
        ' ignores the thread culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("sv-SE")
        Try
            Dim doc As New clscaeDocument
            ' A places text, I6 right-aligns an integer in 6 characters, and 1X adds one space.
            ' F9.1 gives "    -12.3", and F6.2 gives "  1.00".
            doc.AddWrite({"A", "I6", "1X", "F9.1", "F6.2"}, {"000", 3, -12.34!, 1.0})
            ' T53 moves back to column 53, so 1.00 overwrites the "-.--" placeholder and the text
            ' after it stays.
            doc.AddWrite({"A", "T53", "F4.2"}, {"Lambda c........................................... -.--    ", 1.0!})
            doc.AddWrite({"A", "T53", "I5"}, {"Number of cycles................................... -----*10^3", Math.Round(2000000 * 0.001)})
            ' 2F7.2 repeats the field for two values, ending at column 30. T35 then pads to column
            ' 35 before " *".
            doc.AddWrite({"A", "I6", "7X", "2F7.2", "T35", "A"}, "001", 12, 0.5!, -1.25!, " *")
            ' Values wider than the field are written in full, not cut: 12345 takes five
            ' characters under I2.
            doc.AddWrite({"I2", "F4.1"}, 12345, 123456.7!)
            Assert.Equal({"000     3     -12.3  1.00",
                          "Lambda c........................................... 1.00    ",
                          "Number of cycles...................................  2000*10^3",
                          "001    12          0.50  -1.25     *",
                          "12345123456.7"}, doc.Text.Split({vbCrLf}, StringSplitOptions.None))
            Assert.Equal("   -7", doc.Format_Heltal(-7, 5))
            ' 0.0626 is rounded to three decimals and right-aligned in six characters.
            Assert.Equal(" 0.063", doc.Format_Flyttal(0.0626!, 6, 3))
        Finally
            ' The culture is restored so later tests on this thread are not affected.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Sub Column_headings_are_due_at_a_tables_first_row_and_after_a_new_page()
        Dim doc As New clscaeDocument
        Assert.False(doc.PrintHeading(1))
        doc.BeginTable(5)
        ' A heading is due at the first row of a newly begun table.
        Assert.True(CBool(doc.PrintHeading()))
        doc.AddText("row 1")
        Assert.False(doc.PrintHeading(1))
        doc.MakeNewPage()
        ' A page break inside an open table makes the heading due again.
        Assert.True(doc.PrintHeading(1))
        doc.EndTable()
        doc.MakeNewPage()
        ' After EndTable a new page does not ask for headings.
        Assert.False(doc.PrintHeading(1))
        doc.AddRub("Fatigue")
        ' Page breaks add nothing to Text. AddRub underlines the title with as many "=" signs as
        ' it has characters.
        Assert.Equal("row 1" & vbCrLf & vbCrLf & vbCrLf & "Fatigue" & vbCrLf & "=======", doc.Text)
        doc.Clear()
        Assert.Equal("", doc.Text)
    End Sub

    <Fact>
    Sub Antalsnitt_prints_the_supports_and_that_many_sections_between_two()
        StartTests.Start().Dispose()
        With synolorApp.Construction
            For s As Integer = 0 To 12
                ' There are 13 sections, with supports at 3 and 9.
                .Geometry.path.DataAccess(0, s, "", CSng(s), 1, 1, 1, 0, s = 3 Or s = 9, "SAVE")
            Next
            Dim printed = Function() Enumerable.Range(0, 14).Where(Function(s) synolorApp.Construction.Reportstd.omUtSnitt(s)).ToArray()
            ' Unset, every index is printed, including 13, which lies past the last section.
            Assert.Equal(Enumerable.Range(0, 14).ToArray(), printed())
            .Reportstd.Antalsnitt.num = 1
            ' Between the supports at 3 and 9, one section gives the midpoint 6.
            Assert.Equal({0, 2, 3, 6, 9, 11, 12, 13}, printed())
            .Reportstd.Antalsnitt.num = 2
            ' Two sections split the same span into thirds, at 5 and 7.
            Assert.Equal({0, 1, 2, 3, 5, 7, 9, 10, 11, 12, 13}, printed())
        End With
    End Sub
End Class
