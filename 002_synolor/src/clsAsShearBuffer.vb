''' <summary>
''' Keeps a set of shear reinforcement rows in a dictionary keyed by an integer id, while the public
''' number fields act as an edit area for one row at a time. Save and Load copy that edit area to
''' and from the dictionary through DataAccess, which stores the start and end positions relative to
''' the row's xRef. SetIndataParam writes the whole dictionary to the program's input parameters and
''' GetIndataParam rebuilds it from them. GetValuesFromCsvFile fills the dictionary row by row from
''' a file. The calculation reads rows only by position, through GetAsShearTeta and
''' GetAsShearDiamBeta.
''' </summary>
Public Class clsAsShearBuffer
	''' <summary>
	''' Because this is a structure, two keys with the same Id are equal, so each Id holds at most
	''' one row.
	''' </summary>
	Protected Structure AsShearKey
		Public Id As Integer
	End Structure
	Protected Structure AsShearBufferValue
		Public Littra As String
		Public eRef As Integer
		Public xRef As Single
		Public xbeg As Single
		Public xend As Single

		Public area As Single
		Public diam As Single
		Public alpha As Single

		Public teta As Single
		Public AntalSkar As Single
	End Structure
	Protected Structure ShearBufferValue
		Public d As Single
		Public Vrdc As Single
		Public alpha As Single
		Public Asw As Single
	End Structure

	Public Littera As String
	Public Ref As New clsRef
	Public xBeg As New clsFlyttal(-9.99, 999.99, "##0.00")
	Public xEnd As New clsFlyttal(-9.99, 999.99, "##0.00")
	Public Area As New clsFlyttal
	Public Diameter As New clsFlyttal(0.001, 0.099, "###.0", 0.016)
	Public Alpha As New clsFlyttal(10, 90, "###.0", 90)

	Public omGeDelning As New clsCheckJN
	Public omGeCotTeta As New clsCheckJN

	''' <summary>
	''' Always holds the angle in degrees; callers reach it through Teta, which converts it when
	''' omGeCotTeta is set.
	''' </summary>
	Private TetaGrader As New clsFlyttal(21, 45, "#0.0", 34)
	Public AntalSkar As New clsFlyttal(1, 20, "0.0", 2)

	''' <summary>
	''' Gates SetIndataParam and Modifierad; Save sets it, and GetIndataParam sets it only when at
	''' least one row was read.
	''' </summary>
	Public omEdited As New clsCheckJN

	''' <summary>
	''' Set by every Save and cleared by the first Modifierad call that sees it, so a change is
	''' reported once.
	''' </summary>
	Private mModifierad As Boolean = False

	''' <summary>
	''' Rows as saved; xbeg and xend here are the values left after DataAccess subtracted xRef.
	''' </summary>
	Private AsShearBuffer As New Dictionary(Of AsShearKey, AsShearBufferValue)

	Public Sub New()
		MyBase.New()
		' Area gets its limits and format here rather than in its declaration;
		' GetValuesFromCsvFile fills it through txtbase.
		With Area
			.MaxTal = 0.999999
			.MinTal = 0
			.FormatTal = "###0"
			.base = 6
		End With
		omEdited.Value = False
	End Sub
	Public Function count()
		Return AsShearBuffer.count
	End Function
	''' <summary>
	''' Empties the rows only; omEdited and the edit fields keep their values.
	''' </summary>
	Public Sub clear()
		AsShearBuffer.Clear()
	End Sub
	Public Function Modifierad() As Boolean
		' Gives True only when the buffer has been edited and a Save happened since the last True.
		If omEdited.Value = True And mModifierad = True Then
			mModifierad = False
			Return True
		End If
		Return False
	End Function
	Public Property Delning As Short
		Get
			' An empty area gives spacing 0, which also keeps the division below from dividing by
			' zero.
			If Area.num < 0.000001 Then Return 0
			' Divides 1000 by the number of stirrup groups that Area holds, each group being
			' AntalSkar legs of diameter Diameter. Example: diameter 0.016 and 2 legs give
			' 0.016^2*pi/4*2 = 0.000402; Area 0.002 holds 4.97 groups, and 1000/4.97 rounds to
			' 201.
			Return 1000 / (Area.num / (Diameter.num ^ 2 * pi() / 4 * AntalSkar.num))
		End Get
		Set(value As Short)
			' Zero spacing means no stirrups, so Area is cleared instead of dividing by zero.
			If value = 0 Then
				Area.num = 0
			Else
				' Inverse of the getter: spacing 200 with the same bar gives 1000/200*0.000402 =
				' 0.00201.
				Area.num = 1000 / value * (Diameter.num ^ 2 * pi() / 4 * AntalSkar.num)
			End If
		End Set
	End Property
	Public Property Teta As Single
		Get
			' In cot mode the stored degrees are returned as their cotangent rounded to two
			' decimals; otherwise the degrees pass through unchanged.
			If omGeCotTeta.Value = True Then
				Return System.Math.Round(Cot(TetaGrader.num), 2)
			End If
			Return TetaGrader.num
		End Get
		Set(value As Single)
			' A cot value is converted back through Acot before storing, so TetaGrader stays in
			' degrees in both modes.
			If omGeCotTeta.Value = True Then
				TetaGrader.num = System.Math.Round(180 - Acot(value), 2)
			Else
				TetaGrader.num = value
			End If
		End Set
	End Property
	ReadOnly Property TetaMinTal As Single
		Get
			' In cot mode the limits are fixed at 1.50 to 2.50 instead of the degree limits of
			' TetaGrader.
			If omGeCotTeta.Value = True Then
				Return 1.50
			End If
			Return TetaGrader.MinTal
		End Get
	End Property
	ReadOnly Property TetaMaxTal As Single
		Get
			If omGeCotTeta.Value = True Then
				Return 2.50
			End If
			Return TetaGrader.MaxTal
		End Get
	End Property
	ReadOnly Property TetaFormatTal As String
		Get
			' The format is the degree format even in cot mode.
			Return TetaGrader.FormatTal
		End Get
	End Property

	Public ReadOnly Property AntalByglar() As Short
		Get
			' Counts stirrups over the span from xBeg to xEnd: xBeg 0, xEnd 5 and spacing 200 give
			' 1000*5/200 = 25. An empty area gives 0, so a zero spacing is never used as a
			' divisor.
			If Area.num < 0.000001 Then Return 0
			Return 1000 * (xEnd.num - xBeg.num) / Delning
		End Get
	End Property

	Default Public ReadOnly Property Description(id As Integer) As String
		Get
			' Builds a label from a symbol character, the diameter times 1000, the leg count and
			' the spacing; diameter 0.016, 2 legs and spacing 200 give the symbol followed by "16
			' 2s200".
			Dim text = Convert.ToChar(934) + (Diameter.num * 1000).ToString("0")
			' Whole leg counts print without decimals, and 2.5 legs print as "2.5s" before the
			' spacing.
			If AntalSkar.num = System.Math.Round(AntalSkar.num, 0) Then
				text = text & " " & AntalSkar.num.ToString("0") & "s" + Delning.ToString("0")
			Else
				text = text & " " & AntalSkar.num.ToString("0.0") & "s" + Delning.ToString("0")
			End If
			Return text
		End Get
	End Property
	''' <summary>
	''' Member order gives the CSV column indexes 0 to 7, matching Cols = 8 in GetValuesFromCsvFile;
	''' eeRef gets no column name there.
	''' </summary>
	Private Enum enumAsSkjuvningReadCsv As Integer
		eeRef
		exBeg
		exend
		eArea
		ediam
		eBeta
		eTeta
		eAntalSkar
	End Enum

	''' <summary>
	''' Writes the edit fields to row iid and marks the buffer edited; Ref.eRef and Ref.xRef are
	''' stored with the row so Load can restore the absolute positions.
	''' </summary>
	Public Sub Save(iid As Short)
		mModifierad = True
		omEdited.Value = True
		DataAccess(iid, Ref.eRef, Ref.xRef, xBeg.num, xEnd.num, Area.num, Diameter.num, Alpha.num, TetaGrader.num, AntalSkar.num, Littera, "SAVE")
	End Sub
	''' <summary>
	''' Fills the edit fields from row iid; an unknown iid leaves them unchanged.
	''' </summary>
	Public Sub Load(iid As Short)
		DataAccess(iid, Ref.eRef, Ref.xRef, xBeg.num, xEnd.num, Area.num, Diameter.num, Alpha.num, TetaGrader.num, AntalSkar.num, Littera, "LOAD")
	End Sub
	''' <summary>
	''' The arguments are ByRef. After SAVE, the caller's fxbeg and fxend hold the positions
	''' relative to xRef. LOAD adds xRef back; an id not in the buffer leaves them as they are and
	''' gives False.
	''' </summary>
	Public Function DataAccess(ByRef Id As Integer, ByRef eRef As Integer, ByRef xRef As Single, ByRef fxbeg As Single, ByRef fxend As Single, ByRef farea As Single, ByRef fdiam As Single, ByRef falpha As Single, ByRef fteta As Single, ByRef fAntalSkar As Single, ByRef szLittra As String, ByRef szComnd As String)
		Dim key As New AsShearKey
		key.Id = Id
		If szComnd = "LOAD" Then
			If Not Load(key, eRef, xRef, fxbeg, fxend, farea, fdiam, falpha, fteta, fAntalSkar, szLittra) Then Return False
			fxbeg += xRef
			fxend += xRef
			Return True
		ElseIf szComnd = "SAVE" Then
			mModifierad = True
			' Positions are stored relative to xRef: with xRef 2 and xbeg 5 the row keeps 3, and
			' LOAD gives back 5.
			fxbeg -= xRef
			fxend -= xRef
			Return Save(key, eRef, xRef, fxbeg, fxend, farea, fdiam, falpha, fteta, fAntalSkar, szLittra)
		End If
		' Any command other than LOAD or SAVE does nothing and gives False.
		Return False
	End Function
	Private Function Load(key As AsShearKey, ByRef eRef As Integer, ByRef xRef As Single, ByRef fxbeg As Single, ByRef fxend As Single, ByRef farea As Single, ByRef fdiam As Single, ByRef falpha As Single, ByRef fteta As Single, ByRef fAntalSkar As Single, ByRef szLittra As String)
		If AsShearBuffer.ContainsKey(key) Then
			' The stored value is a structure copy, so the ByRef arguments receive its fields
			' without touching the dictionary.
			Dim be As AsShearBufferValue = AsShearBuffer.Item(key)
			eRef = be.eRef
			xRef = be.xRef
			fxbeg = be.xbeg
			fxend = be.xend
			farea = be.area
			fdiam = be.diam
			falpha = be.alpha
			fteta = be.teta
			fAntalSkar = be.AntalSkar
			szLittra = be.Littra
			Return True
		End If
		Return False
	End Function
	Private Function Save(key As AsShearKey, ByRef eRef As Integer, ByRef xRef As Single, ByRef fxbeg As Single, ByRef fxend As Single, ByRef farea As Single, ByRef fdiam As Single, ByRef falpha As Single, ByRef fteta As Single, ByRef fAntalSkar As Single, ByRef szLittra As String)
		Dim be As AsShearBufferValue
		be.eRef = eRef
		be.xRef = xRef
		be.xbeg = fxbeg
		be.xend = fxend
		be.area = farea
		be.diam = fdiam
		be.alpha = falpha
		be.teta = fteta
		be.AntalSkar = fAntalSkar
		be.Littra = szLittra
		' An existing id is overwritten and a new one is added, so repeated saves of the same id
		' never fail on a duplicate key.
		If AsShearBuffer.ContainsKey(key) Then
			AsShearBuffer.Item(key) = be
		Else
			AsShearBuffer.Add(key, be)
		End If
		Return True
	End Function
	Public Sub SetIndataParam(id As Integer)
		' Nothing is written unless the buffer has been edited or rows have been read in.
		If omEdited.Value = False Then
			Exit Sub
		End If
		' Rows are written under consecutive indexes in dictionary enumeration order, not under
		' their key Id.
		Dim i As Integer = 0
		For Each arm As KeyValuePair(Of AsShearKey, AsShearBufferValue) In AsShearBuffer
			Dim b As AsShearBufferValue = arm.Value
			Call synolorApp.InputParam.SetIndataParamText(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Littera, b.Littra, id, i)
			Call synolorApp.InputParam.SetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, b.eRef, id, i)
			Call synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xRef, b.xRef, id, i)
			Call synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xBeg, b.xbeg, id, i)
			Call synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xEnd, b.xend, id, i)

			Call synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Area, b.area, id, i)
			Call synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_diam, b.diam, id, i)
			Call synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Beta, b.alpha, id, i)

			Call synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Teta, b.teta, id, i)
			Call synolorApp.InputParam.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Skar, b.AntalSkar, id, i)

			i += 1
		Next
		' The row count is written last, in column 0; GetIndataParam reads it to know how many
		' rows to fetch.
		Call synolorApp.InputParam.SetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_Antal, AsShearBuffer.count, id, 0)
	End Sub

	Public Sub GetIndataParam(id As Integer)
		Dim key As New AsShearKey

		' Rebuilds the buffer from scratch, so ids become 0 to count-1 in the stored row order.
		AsShearBuffer.Clear()
		' One structure is reused for every row; Add stores a copy, so later rows do not change
		' earlier ones.
		Dim value As New AsShearBufferValue
		For i = 0 To synolorApp.InputParam.GetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_Antal, id, 0) - 1

			value.Littra = synolorApp.InputParam.GetIndataParamText(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Littera, id, i)
			' eRef is read as a Single and converted to Integer on assignment.
			value.eRef = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, id, i)
			value.xRef = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xRef, id, i)
			value.xbeg = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xBeg, id, i)
			value.xend = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xEnd, id, i)

			value.area = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Area, id, i)
			value.diam = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_diam, id, i)
			value.alpha = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Beta, id, i)

			value.teta = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Teta, id, i)
			value.AntalSkar = synolorApp.InputParam.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Skar, id, i)

			key.Id = i
			AsShearBuffer.Add(key, value)
		Next
		' True only when at least one row was read, so an empty set keeps SetIndataParam from
		' writing.
		omEdited.Value = synolorApp.InputParam.GetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_Antal, id, 0) > 0
	End Sub

	''' <summary>
	''' Sums the area of every row whose span, widened by eps = 0.001 at both ends, holds fxkrd, and
	''' gives True if any row does. fAsw starts at 0. fteta takes the teta of the last matching row
	''' in enumeration order and is left unchanged when none matches. Example: rows 0 to 2 and 2 to
	''' 5 both hold fxkrd = 2, so their areas add.
	''' </summary>
	Public Function GetAsShearTeta(ByRef fxkrd As Single, ByRef fAsw As Single, ByRef fteta As Single) As Boolean
		Dim eps As Single = 0.001
		fAsw = 0
		Dim b As Boolean = False
		For Each arm As KeyValuePair(Of AsShearKey, AsShearBufferValue) In AsShearBuffer
			Dim be As AsShearBufferValue = arm.Value
			If fxkrd > be.xbeg - eps And fxkrd < be.xend + eps Then
				fAsw += be.area
				fteta = be.teta
				b = True
			End If
		Next
		Return b
	End Function
	''' <summary>
	''' Unlike GetAsShearTeta, stops at the first row whose widened span holds fxkrd and takes that
	''' row's values. At a shared end such as 2 between rows 0 to 2 and 2 to 5, only the first
	''' enumerated row counts. With no match the outputs are left unchanged.
	''' </summary>
	Public Function GetAsShearDiamBeta(ByRef fxkrd As Single, ByRef fdiam As Single, ByRef fbeta As Single, ByRef fteta As Single, ByRef fAntalSkar As Single) As Boolean
		Dim eps As Single = 0.001
		For Each arm As KeyValuePair(Of AsShearKey, AsShearBufferValue) In AsShearBuffer
			Dim be As AsShearBufferValue = arm.Value
			If fxkrd > be.xbeg - eps And fxkrd < be.xend + eps Then
				fdiam = be.diam
				fbeta = be.alpha
				fteta = be.teta
				fAntalSkar = be.AntalSkar
				Return True
			End If
		Next
		Return False
	End Function

	''' <summary>
	''' Reads a file whose first row is a header and each later row is one shear row, saving the
	''' rows as ids 0, 1, 2 and so on.
	''' </summary>
	Public Sub GetValuesFromCsvFile(szFilePath As String)
		Dim cFB As New clsFileXMLBuffert
		Dim cReadValue As New clsReadCsvValues
		Dim r As Integer
		Dim szRad As String = ""
		' Columns are named by enumeration index; eeRef gets no name, so Ref keeps its current
		' value and Save subtracts that same xRef from every row.
		cReadValue.Cols = 8
		cReadValue.Col = enumAsSkjuvningReadCsv.exBeg : cReadValue.ColName = "xStart"
		cReadValue.Col = enumAsSkjuvningReadCsv.exend : cReadValue.ColName = "xSlut"
		cReadValue.Col = enumAsSkjuvningReadCsv.eArea : cReadValue.ColName = "Area"
		cReadValue.Col = enumAsSkjuvningReadCsv.ediam : cReadValue.ColName = "Diam"
		cReadValue.Col = enumAsSkjuvningReadCsv.eBeta : cReadValue.ColName = "Beta"
		cReadValue.Col = enumAsSkjuvningReadCsv.eTeta : cReadValue.ColName = "Teta"
		cReadValue.Col = enumAsSkjuvningReadCsv.eAntalSkar : cReadValue.ColName = "AntalSkar"

		cFB.FilePath = szFilePath
		cFB.ReadFile()
		cFB.Reset()

		' r = -1 marks that the header has not been read yet, so Init receives it before any data
		' row.
		r = -1
		Do While cFB.GetRow(szRad)
			szRad = RTrim(szRad)
			If r = -1 Then
				cReadValue.Init(szRad)
				r = 0
			Else
				cReadValue.ValuesFromCsvString(szRad)
				xBeg.txt = cReadValue.GetColValue(enumAsSkjuvningReadCsv.exBeg)
				xEnd.txt = cReadValue.GetColValue(enumAsSkjuvningReadCsv.exend)
				' Area is set through txtbase rather than txt, unlike the other fields.
				Area.txtbase = cReadValue.GetColValue(enumAsSkjuvningReadCsv.eArea)
				Diameter.txt = cReadValue.GetColValue(enumAsSkjuvningReadCsv.ediam)
				Alpha.txt = cReadValue.GetColValue(enumAsSkjuvningReadCsv.eBeta)
				TetaGrader.txt = cReadValue.GetColValue(enumAsSkjuvningReadCsv.eTeta)
				AntalSkar.txt = cReadValue.GetColValue(enumAsSkjuvningReadCsv.eAntalSkar)
				' The buffer is not cleared first, so ids beyond the rows in the file keep their
				' old content.
				Me.Save(r)
				r += 1
			End If
		Loop
	End Sub
End Class
