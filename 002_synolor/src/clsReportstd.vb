''' <summary>
''' The parts of the report that Print selection chooses.
''' </summary>
Partial Public Class clsReportstd
    ''' <summary>
    ''' Every part defaults to True, so a new model reports everything until Print selection or a
    ''' loaded input file turns a part off.
    ''' </summary>
    Public Property IncludeULSBending As Boolean = True
    Public Property IncludeULSShear As Boolean = True
    Public Property IncludeSLSBending As Boolean = True
    Public Property IncludeSLSCrackControl As Boolean = True
    Public Property IncludeFatigue As Boolean = True
    ''' <summary>
    ''' Number of sections printed between two supports; 0 prints all.
    ''' </summary>
    Public Antalsnitt As New clsFlyttal(0, MaxAntalSnitt, "##0", 0)

    ''' <summary>
    ''' Writes the five flags as the texts "J" or "N" and the section count as a Single into
    ''' InputParam, in the form GetIndataParam reads back.
    ''' </summary>
    Public Sub SetIndataParam()
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_Report_IncludeULSBending, If(IncludeULSBending, "J", "N"))
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_Report_IncludeULSShear, If(IncludeULSShear, "J", "N"))
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_Report_IncludeSLSBending, If(IncludeSLSBending, "J", "N"))
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_Report_IncludeSLSCrackControl, If(IncludeSLSCrackControl, "J", "N"))
        synolorApp.InputParam.SetIndataParamText(enumInPar.eParam_Report_IncludeFatigue, If(IncludeFatigue, "J", "N"))
        synolorApp.InputParam.SetIndataParamSingle(enumInPar.eParam_Report_Antalsnitt, Antalsnitt.num)
    End Sub
    ''' <summary>
    ''' The values are written together; a file without them leaves the defaults as they are.
    ''' </summary>
    Public Sub GetIndataParam()
        ' Only the ULS bending entry decides; when it is defined, the other five values are read
        ' without a check of their own.
        If Not synolorApp.InputParam.GetOmIndataDefinierat(enumInPar.eParam_Report_IncludeULSBending) Then Exit Sub
        ' Any text but "J", an empty one included, reads back as False.
        IncludeULSBending = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_Report_IncludeULSBending) = "J"
        IncludeULSShear = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_Report_IncludeULSShear) = "J"
        IncludeSLSBending = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_Report_IncludeSLSBending) = "J"
        IncludeSLSCrackControl = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_Report_IncludeSLSCrackControl) = "J"
        IncludeFatigue = synolorApp.InputParam.GetIndataParamText(enumInPar.eParam_Report_IncludeFatigue) = "J"
        Antalsnitt.num = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eParam_Report_Antalsnitt)
    End Sub
    Private Sub GetAntalsnitt(ByRef n As Integer)
        ' CInt rounds to the nearest integer and halves to even, so 2.5 gives 2 and 3.5 gives 4.
        n = CInt(Antalsnitt.num)
    End Sub
End Class
