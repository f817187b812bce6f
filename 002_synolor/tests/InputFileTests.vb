''' <summary>
''' These tests store input data to a file and read it back, and load stirrup ranges from CSV into
''' the shear reinforcement. Values are kept under enumInPar keys with a row and column, and written
''' as elements named after the member. AddModel builds one line of three sections and adds the
''' reinforcement the stirrups and parameters belong to. A new StartTests.Start between saving and
''' reading makes each check depend on the file alone. The tests also cover defaults for missing
''' values, unknown names, deletion by row, the chosen encoding and a file that cannot be read.
''' </summary>
<Collection("synolor")>
Public Class InputFileTests

    Private Shared Function WriteStirrups(dir As String) As String
        Dim path As String = IO.Path.Combine(dir, "stirrups.csv")
        ' The header names the columns, and decimals use a comma. Area is given in mm2, so 2010 is
        ' read as 0.00201 m2. The two ranges cover 0 to 4 m and 4 to 8 m.
        IO.File.WriteAllText(path, "xStart;xSlut;Area;Diam;Beta;Teta;AntalSkar" & vbLf &
                                   "0,0;4,0;2010;0,016;90;34;2" & vbLf &
                                   "4,0;8,0;1005;0,012;90;40;2" & vbLf)
        Return path
    End Function

    ''' <summary>
    ''' One line of three sections and the reinforcement over it, as after a BRIGADE read.
    ''' </summary>
    Private Shared Sub AddModel()
        For s As Integer = 0 To 2
            Dim line As Integer = 0, node As String = "N" & s, scrd As Single = 4 * s
            Dim hok As Single = 0.6, huk As Single = 0.6, bw As Single = 1, Nexc As Single = 0
            Dim Support As Boolean = (s <> 1)
            ' Sections sit 4 m apart at 0, 4 and 8 m, matching the CSV ranges. Only the middle one
            ' is unsupported.
            synolorApp.Construction.Geometry.path.DataAccess(line, s, node, scrd, hok, huk, bw, Nexc, Support, "SAVE")
        Next
        ' The reinforcement is added after the geometry so that it spans the three sections just
        ' stored.
        synolorApp.Construction.AddReinforcment()
    End Sub

    <Fact>
    Sub Save_then_Open_in_a_new_start_gives_back_parameters_fatigue_values_and_stirrups()
        Dim path As String = IO.Path.Combine(NewFolder(), "a.xml")
        Using f = StartTests.Start()
            f.Show()
            AddModel()
            ' Without a file name Save goes to Save as, which asks for one.
            Assert.False(synolorApp.InputParam.omIndataFileOk())
            With synolorApp.Construction
                .Parametrar.kt.num = 0.5
                .Parametrar.wkmaxOk.num = 0.0003
                .BetongMaterial.eAl = clsConcreteMaterial.enumAl.e12d
                .SLSCrackWidth.Fieff.num = 2.5
                .Fatigue.SpanCykler.num = 2000000
                .Fatigue.Reduction_bent_stirrups.Value = False
                ' Each value above differs from its default, so only a real save and read can give
                ' it back.
                .CurrentReinforcment.AsShear.Data.GetValuesFromCsvFile(WriteStirrups(IO.Path.GetDirectoryName(path)))
            End With
            synolorApp.Construction.SetCommonCalcParameters()
            ' The stirrup diameter taken is 0.012, the second range's diameter.
            Assert.Equal(0.012!, synolorApp.Construction.Stirrup.Diameter)
            ' The non-ASCII text checks that the chosen encoding keeps it through save and read.
            synolorApp.Info.Projekt = "Bro över ån"
            ' What Save as does once its dialog has given the name.
            synolorApp.InputParam.SetIndataFileName(path)
            synolorApp.SaveInputfile()
        End Using

        Using f = StartTests.Start()
            f.Show()
            ' The fresh start holds only defaults. Every value asserted below must come from the
            ' file.
            synolorApp.GetInputDataStd(path)
            With synolorApp.Construction
                Assert.Equal(0.5!, .Parametrar.kt.num)
                Assert.Equal(0.0003!, .Parametrar.wkmaxOk.num)
                Assert.Equal(clsConcreteMaterial.enumAl.e12d, .BetongMaterial.eAl)
                Assert.Equal(2.5!, .SLSCrackWidth.Fieff.num)
                Assert.Equal(2000000.0!, .Fatigue.SpanCykler.num)
                Assert.False(.Fatigue.Reduction_bent_stirrups.Value)
                Assert.Equal(2, .CurrentReinforcment.AsShear.Data.count())
                Dim Asw As Single, teta As Single
                ' 6 m lies in the second range: 1005 mm2 and a theta of 40.
                Assert.True(.CurrentReinforcment.AsShear.Data.GetAsShearTeta(6.0!, Asw, teta))
                Assert.Equal(0.001005!, Asw, 6)
                Assert.Equal(40.0!, teta)
                .SetCommonCalcParameters()
                Assert.Equal(0.012!, .Stirrup.Diameter)
            End With
            Assert.Equal("Bro över ån", synolorApp.Info.Projekt)
        End Using
    End Sub

    <Fact>
    Sub Stirrup_ranges_from_CSV_land_where_the_fatigue_shear_check_reads_them()
        Using f = StartTests.Start()
            AddModel()
            Dim data As clsAsShearBuffer = synolorApp.Construction.CurrentReinforcment.AsShear.Data
            data.GetValuesFromCsvFile(WriteStirrups(NewFolder()))
            Assert.Equal(2, data.count())
            ' Loading stirrups marks the reinforcement as modified, so a later calculation runs.
            Assert.True(synolorApp.Construction.CurrentReinforcment.Modifierad())
            Dim Asw As Single, teta As Single, diam As Single, beta As Single, skar As Single
            Assert.True(data.GetAsShearTeta(1.0!, Asw, teta))
            Assert.Equal(0.00201!, Asw, 6)
            Assert.Equal(34.0!, teta)
            Assert.True(data.GetAsShearDiamBeta(6.0!, diam, beta, teta, skar))
            Assert.Equal(0.012!, diam)
            ' 9 m is past the last range's end at 8 m, so no range is found.
            Assert.False(data.GetAsShearTeta(9.0!, Asw, teta))
            ' An id not in the buffer leaves the current range where it is.
            data.Ref.xRef = 1
            ' Id 7 is not in the buffer, so the current range stays the last one loaded, 4 to 8 m.
            data.Load(7)
            Assert.Equal((4.0!, 8.0!), (data.xBeg.num, data.xEnd.num))
        End Using
    End Sub

    ''' <summary>
    ''' The file holds each value under its member's name with row and column; a name the program
    ''' does not know is passed over, order does not matter, and the encoding is the one chosen.
    ''' </summary>
    <Fact>
    Sub Values_are_stored_by_member_name_row_and_column()
        StartTests.Start().Dispose()
        Dim path As String = IO.Path.Combine(NewFolder(), "b.xml")
        With synolorApp.InputParam
            .SetIndataParamSingle(enumInPar.eParam_kt, 0.45!)
            .SetIndataParamText(enumInPar.eId_Projekt, "P1", 0, 0)
            .SetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_Antal, 3, 1, 0)
            .SetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, 7, 1, 2)
            ' ASCII is chosen, so the text below must hold no character of code 128 or above.
            .eEncoding = enumEncoding.eASCII
            .SetIndataFileName(path)
            .SkrivIndataFil()
        End With
        Dim text As String = IO.File.ReadAllText(path)
        ' The decimal point is written as a dot here, even though the CSV file uses commas.
        Assert.Contains("<eParam_kt rad=""0"" kol=""0"">0.45</eParam_kt>", text)
        Assert.True(text.All(Function(c) AscW(c) < 128))

        ' An unknown element is put first, to show it is skipped and that position does not
        ' matter.
        IO.File.WriteAllText(path, text.Replace("<InputParam>", "<InputParam><eParam_Later rad=""0"" kol=""0"">1</eParam_Later>"))
        StartTests.Start().Dispose()
        With synolorApp.InputParam
            .SetIndataParamSingle(enumInPar.eParam_Teta, 30)
            .SetIndataFileName(path)
            .LasIndataFil(True)
            ' Reading replaces all values, so Teta, which is absent from the file, is no longer
            ' defined.
            Assert.False(.GetOmIndataDefinierat(enumInPar.eParam_Teta))
            Assert.Equal(0.45!, .GetIndataParamSingle(enumInPar.eParam_kt))
            Assert.Equal("P1", .GetIndataParamText(enumInPar.eId_Projekt))
            Assert.Equal(7, .GetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, 1, 2))
            ' Values are addressed by row and column, and only row 1, column 2 was stored.
            Assert.False(.GetOmIndataDefinierat(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, 2, 1))
            ' Deleting row 1 of one member leaves other members' rows in place, as the last
            ' assertion shows.
            .DeleteIndataParamItems(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, 1)
            Assert.False(.GetOmIndataDefinierat(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, 1, 2))
            .DeleteIndataParamItems(enumInPar.eParam_kt)
            Assert.False(.GetOmIndataDefinierat(enumInPar.eParam_kt))
            Assert.True(.GetOmIndataDefinierat(enumInPar.eArmering_Inlagd_Skjuvning_rad_Antal, 1, 0))
        End With
    End Sub

    <Fact>
    Sub Values_missing_from_the_file_keep_their_defaults()
        Dim path As String = IO.Path.Combine(NewFolder(), "c.xml")
        IO.File.WriteAllText(path, "<InputParam><eId_Projekt rad=""0"" kol=""0"">P</eId_Projekt></InputParam>")
        StartTests.Start().Dispose()
        synolorApp.GetInputDataStd(path)
        With synolorApp.Construction
            ' These are the values a fresh start gives when the file holds only the project name.
            Assert.Equal(0.4!, .Parametrar.kt.num)
            Assert.Equal(clsConcreteMaterial.enumAl.eCalc, .BetongMaterial.eAl)
            Assert.Equal(1.0!, .SLSCrackControl.Fieff.num)
            Assert.True(.Reportstd.IncludeULSBending)
            Assert.Empty(.ListOfReinforcement)
        End With
        Assert.Equal("P", synolorApp.Info.Projekt)
    End Sub

    <Fact>
    Sub A_file_that_cannot_be_read_shows_a_message_and_keeps_the_values()
        StartTests.Start().Dispose()
        With synolorApp.InputParam
            .SetIndataParamSingle(enumInPar.eParam_kt, 0.45!)
            .SetIndataFileName(IO.Path.Combine(NewFolder(), "none.xml"))
            ' Reading a file that does not exist shows a message and leaves the current values
            ' unchanged.
            Assert.NotNull(MessageCaption(Sub() .LasIndataFil(True)))
            Assert.Equal(0.45!, .GetIndataParamSingle(enumInPar.eParam_kt))
        End With
    End Sub
End Class
