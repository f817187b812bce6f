''' <summary>
''' Extends the base concrete designer with a fatigue section and with reference ULS bending and
''' shear objects, which are used when classification is on. CheckModifierad writes the current
''' inputs to the input parameters and decides whether anything changed. It then runs calc, which
''' chooses the classification path or the standard path. Both paths recompute the overall ULS
''' results only when inputs changed or a recalculation is forced. They then rerun the
''' per-reinforcement checks for every reinforcement.
''' </summary>
Public Class clsConcreteDesigner
	Inherits clsConcreteDesigner_bas
	Public DimConcreteFatigue As New clsSectionConcreteSLS

	Public Sub New()
		MyBase.New(enumPathType.eClassB)
		' The fatigue section is given the base designer's concrete, section and top and bottom
		' reinforcement before any calculation.
		With DimConcreteFatigue
			.Concrete = BetongMaterial.Betong
			.Section = Tvarsnitt
			.AsTop = AsTop
			.AsBottom = AsBottom
		End With
		' The reference objects use path type eClassA and the base's DimConcreteULS, while the
		' designer itself is built with eClassB.
		ULSBending_Ref = New clsULSBending(enumPathType.eClassA, DimConcreteULS)
		ULSShear_Ref = New clsULSShear(enumPathType.eClassA, DimConcreteULS)
	End Sub

	Public Overrides Function CheckModifierad(Optional ByVal bForceCalc As Boolean = False) As Boolean
		' -1 means no current reinforcement; in that case nothing is written or calculated and the
		' result is False.
		If Me.CurrentReinforcmentid <> -1 Then
			OkMiljo.SetIndataParam()
			UkMiljo.SetIndataParam()
			Dim bReCalcDimConcreteFatigue As Boolean
			If bForceCalc = True Then
				Tvarsnitt.SetIndataParam()
				Geometry.SetIndataParam()
				BetongMaterial.SetIndataParam()
				Parametrar.SetIndataParam()
				AntalJarnPerLager.SetIndataParam()
				SLSCrackWidth.SetIndataParam()
				SLSCrackControl.SetIndataParam()
				Fatigue.SetIndataParam()
				Classification.SetIndataParam()
				bReCalcDimConcreteFatigue = True
			Else
				' Or is used instead of OrElse, so every Modifierad_SetIndataParam call runs and
				' writes its parameters even after an earlier one has reported a change.
				m_bReCalcULSandSLSReinforcement = Tvarsnitt.Modifierad_SetIndataParam() Or
												Geometry.Modifierad_SetIndataParam() Or
												BetongMaterial.Modifierad_SetIndataParam() Or
												Parametrar.Modifierad_SetIndataParam() Or
												AntalJarnPerLager.Modifierad_SetIndataParam() Or
												SLSCrackWidth.Modifierad_SetIndataParam() Or
											Classification.Modifierad_SetIndataParam()
				' ForceReductionCheck is placed first so it runs whatever the earlier result was.
				m_bReCalcULSandSLSReinforcement = ForceReductionCheck() Or m_bReCalcULSandSLSReinforcement

				' Fatigue needs recalculating after any ULS or SLS change, and also when only the
				' crack control or fatigue inputs changed.
				bReCalcDimConcreteFatigue = m_bReCalcULSandSLSReinforcement Or
											SLSCrackControl.Modifierad_SetIndataParam() Or
											Fatigue.Modifierad_SetIndataParam()
				' A modified current reinforcement forces the fatigue recalculation on its own.
				If CurrentReinforcment.Modifierad() = True Then
					bReCalcDimConcreteFatigue = True
				End If
			End If
			For Each reinf As clsReinforcment In ListOfReinforcement
				With reinf
					.SetIndataParam()
				End With
			Next
			synolorApp.InputParam.SetIndataParamInteger(enumInPar.ecdb_Reinforcement_count, ListOfReinforcement.Count, 0, 0)
			Dim szRadNo As String
			szRadNo = Nothing
			' Joins the line descriptions of the current reinforcement with "/", so descriptions A
			' and B give "A/B".
			For Each r As Integer In CurrentReinforcment.Lines.All
				If szRadNo = Nothing Then
					szRadNo = clsLines.desc(r)
				Else
					szRadNo = szRadNo & "/" & clsLines.desc(r)
				End If
			Next
			synolorApp.Info.Position = szRadNo
			' m_bValid is updated only when a calculation runs; otherwise it keeps the previous
			' result.
			If (bForceCalc Or bReCalcDimConcreteFatigue = True) Then
				m_bValid = calc(bForceCalc)
			End If
			CheckModifierad = bReCalcDimConcreteFatigue
		Else
			CheckModifierad = False
		End If
	End Function

	Protected Overrides Function calc(Optional ByVal bForceCalc As Boolean = False) As Boolean
		If Classification.Calc.Value = True Then
			Return calc_classification(bForceCalc)
		Else
			Return calc_standard(bForceCalc)
		End If
	End Function

	Protected Function calc_standard(Optional ByVal bForceCalc As Boolean = False) As Boolean
		Try
			' Without a reinforcement list or lines nothing is calculated and False is returned;
			' any exception also ends in False.
			If Not IsNothing(Me.ListOfReinforcement) And clsLines.Count > 0 Then
				SetCommonCalcParameters()

				With DimConcreteFatigue
					.Section = Tvarsnitt
					.Section.GenSection()
				End With

				' The overall bending, crack width and shear results are recomputed only on
				' changed inputs or a forced run, while the loop below always runs.
				If (m_bReCalcULSandSLSReinforcement = True Or bForceCalc = True) Then
					ULSBending.Calc()
					SLSCrackWidth.Calc(ULSBending, SLSCrackControl)

					ShearBuffer.bShearResultant = False
					ULSShear.Calc(Alllines, ULSBending, ShearBuffer)
				End If

				For Each reinf As clsReinforcment In ListOfReinforcement
					With reinf
						' GenAsBending comes first because the shear, crack control and fatigue
						' calls below use AsBending.CalcActual, and ShearDimList is sized to
						' NoOfSections before shear fills it.
						.GenAsBending()
						.ShearResultant = .ifShearResultant.Value
						.ShearDimList.init(.NoOfSections)
						ULSShear.Calc(.Lines.ULSShear, .NoOfSections, .AsBending.CalcActual,
									  .AsShear, .ShearBuffer, .ShearDimList)
						SLSCrackControl.Calc(.Lines.SLSBending, .NoOfSections,
											 .AsBending.CalcActual)
						Fatigue.calc(.Lines, .NoOfSections, .AsBending.CalcActual,
									 .AsShear,
									 DimConcreteFatigue, Stirrup)

					End With
				Next
				Return True
			End If
		Catch ex As Exception
		End Try
		Return False
	End Function
	Protected Function calc_classification(Optional ByVal bForceCalc As Boolean = False) As Boolean
		Try
			If Not IsNothing(Me.ListOfReinforcement) And clsLines.Count > 0 Then
				SetCommonCalcParameters()

				With DimConcreteFatigue
					.Section = Tvarsnitt
					.Section.GenSection()
				End With

				With Classification
					' When store is set, the current ULS force lists are kept as the no-traffic
					' case before the lists below are rebuilt.
					If .store Then
						.StoreULS_No_Traffic(ULSBending.Force.SectionForceList)
						.StoreULS_No_Traffic(ULSShear.Force.SectionForceList)
					End If
					.MakeBendingSectionForceListRef(ULSBending_Ref.Force.m_SectionForceList)
					ULSBending_Ref.Force.SetCount()
					.MakeShearSectionForceListRef(ULSShear_Ref.Force.m_SectionForceList)
					ULSShear_Ref.Force.SetCount()
					.MakeBendingSectionForceList(ULSBending.Force.m_SectionForceList)
					.MakeShearSectionForceList(ULSShear.Force.m_SectionForceList)
				End With

				If (m_bReCalcULSandSLSReinforcement = True Or bForceCalc = True) Then

					' Reference results are computed before the main ones, in the same
					' bending-then-shear order.
					ULSBending_Ref.Calc()
					ULSBending.Calc()

					ShearBuffer_Ref.bShearResultant = False
					ULSShear_Ref.Calc(Alllines, ULSBending_Ref, ShearBuffer_Ref)

					ShearBuffer.bShearResultant = False
					ULSShear.Calc(Alllines, ULSBending, ShearBuffer)
				End If

				For Each reinf As clsReinforcment In ListOfReinforcement
					With reinf
						.GenAsBending()
						.ShearResultant = .ifShearResultant.Value
						.ShearDimList.init(.NoOfSections)
						' Both shear checks write into the same ShearDimList, reference first and
						' main second; this path runs no crack control or fatigue.
						ULSShear_Ref.Calc(.Lines.ULSShear, .NoOfSections, .AsBending.CalcActual,
									  .AsShear, .ShearBuffer_ref, .ShearDimList)
						ULSShear.Calc(.Lines.ULSShear, .NoOfSections, .AsBending.CalcActual,
									  .AsShear, .ShearBuffer, .ShearDimList)

					End With
				Next
				Return True
			End If
		Catch ex As Exception
		End Try
		Return False
	End Function
	''' <summary>
	''' Unlike calc_classification, builds the reference lists into the main ULS bending and shear
	''' force lists.
	''' </summary>
	Public Sub reset()
		With Classification
			.MakeBendingSectionForceListRef(ULSBending.Force.m_SectionForceList)
			.MakeShearSectionForceListRef(ULSShear.Force.m_SectionForceList)
		End With
	End Sub
	Protected Overrides Sub GetIndataParamStd()
		' Reads the base inputs first, then the fatigue inputs that this class adds.
		MyBase.GetIndataParamStd()
		Fatigue.GetIndataParam()
	End Sub

End Class
