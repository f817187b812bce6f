''' <summary>
''' Runs fatigue checks for bending at every section of the given lines: FatBendCalc gets section
''' stresses from DimConcreteFatigue and stores derived values per line and section in FatBendFile.
''' FatBendCalc must run first. Fat_NN106, Fat_NN112 and Fat_687 then load those records and print
''' report tables. The Status_ functions load the same records for one section and return a status.
''' Within FatBendCalc, the private Result dictionary is a scratch table for one section at a time;
''' GetRes reads it to pick the stresses of the top or bottom face.
''' </summary>
Public Class clsFatigueBending

   ''' <summary>
   ''' Shared store. FatBendCalc writes records with "SAVE" under the keys eFatNN106, eFat_687,
   ''' eFatNN112_ok and eFatNN112_uk. Every other public method reads them back with "LOAD" in the
   ''' same six-value order.
   ''' </summary>
   Public FatBendFile As New clsFatBendBuffer

   ''' <summary>
   ''' The kinds of stress set computed for each section. eSigmacc_perm is only computed when the
   ''' construction is not a road bridge.
   ''' </summary>
   Private Enum enumFatBend As Integer
      eSigmast = 0
      eSigmacc = 1
      eSigmacc_perm = 2
   End Enum


   ''' <summary>
   ''' Holds the four stresses copied from one CrackControlFatigue run, together with the face found
   ''' to be in tension. GetRes uses that face to decide which pair of stresses belongs to a
   ''' requested edge.
   ''' </summary>
   Private Structure structSigma
      Dim eSectionTensionSide As enumSectionTensionSide
      Dim Sigmact As Single
      Dim Sigmacc As Single
      Dim Sigmast As Single
      Dim Sigmasc As Single
   End Structure

   ''' <summary>
   ''' Concrete and steel stress on one face, as GetRes returns them.
   ''' </summary>
   Private Structure structSigmaEdge
      Dim Sigmac As Single
      Dim Sigmas As Single
   End Structure

   ''' <summary>
   ''' Each stress kind and envelope pair identifies one entry in Result.
   ''' </summary>
   Private Structure structSigmaKey
      Dim eFatBend As enumFatBend
      Dim eEnvelope As enumEnvelope
   End Structure

   ''' <summary>
   ''' Cleared at the start of every section and filled with one entry per stress kind and envelope.
   ''' This gives at most six entries.
   ''' </summary>
   Private Result As New Dictionary(Of structSigmaKey, structSigma)

   ''' <summary>
   ''' For each line and section, this loads reinforcement, runs the stress calculation for each
   ''' stress kind and each envelope, and reduces the results to stress ranges and indices. These
   ''' are saved in FatBendFile. SpanCykler is not read here.
   ''' </summary>
   Public Sub FatBendCalc(ByVal Lines As System.Collections.Generic.List(Of Integer), ByRef lAntalSnitt As Integer, ByVal CalcActual As clsAsActualBendingBuffer, ByVal DimConcreteFatigue As clsSectionConcreteSLS, ByRef SpanCykler As Single, ByRef fLambda_c As Single, ByRef fLambda_s_span As Single, ByRef fLambda_s_sup As Single)

      Dim lAntSn As Integer

      Dim Lambda_s, MxDFstOk, MxDFstUk As Single
      Dim MxC, MxS, MxD As Single
      Dim VxC, VxS, VxD As Single
      Dim d1, As1 As Single
      Dim d2, As2 As Single
      Dim Lindex_s, Lindex_s_, fh1_perm, fl1_perm, fh1, fl1, Lindex1, Lindex2 As Single

      Dim geom As typeSectionGeometry

      Dim bSup As Boolean

      Dim eSLSStatusCode As enumSLSStatusCode

      ' Order matters: eSigmast comes first, so Lambda_s is set from the support/span choice
      ' before the Palmgren-Miner block uses it.
      Dim eSigmaHandler As New List(Of enumFatBend)
      eSigmaHandler.Add(enumFatBend.eSigmast)
      eSigmaHandler.Add(enumFatBend.eSigmacc)
      If Not synolorApp.Construction.Fatigue.RoadBridge Then
         eSigmaHandler.Add(enumFatBend.eSigmacc_perm)
      End If
      Dim eSectTens As enumSectionTensionSide
      Dim geoHighTop, geoLowTop, geoHighBottom, geoLowBottom As structSigmaEdge
      Dim structSigma As structSigma

      For Each iline As Integer In Lines
         For lAntSn = 0 To lAntalSnitt - 1

            ' Dictionary.Add throws on a duplicate key, so entries from the previous section must
            ' be removed before this section adds its own.
            Result.Clear()

            ' Reads top (d1, As1) and bottom (d2, As2) reinforcement depth and area. These are
            ' copied into AsTop and AsBottom for every run in this section.
            CalcActual.DataAccess(lAntSn, d1, As1, d2, As2, "LOAD")

            Dim structSigmaKey As structSigmaKey

            For Each eFatigueBending As enumFatBend In eSigmaHandler

               Select Case eFatigueBending
                  Case enumFatBend.eSigmast  ' Ec2 6.8.6
                     ' Also sets bSup, which chooses between the support and span lambda for the
                     ' steel stress range.
                     synolorApp.Construction.Fatigue.GetFatBendReinf(iline, lAntSn, MxC, VxC, MxS, VxS, MxD, VxD, bSup)
                     If bSup Then
                        Lambda_s = fLambda_s_sup
                     Else
                        Lambda_s = fLambda_s_span
                     End If

                  Case enumFatBend.eSigmacc ' Ec2 6.8.7, summering
                     synolorApp.Construction.Fatigue.GetFatBendConc(iline, lAntSn, MxC, VxC, MxS, VxS, MxD, VxD)

                  Case enumFatBend.eSigmacc_perm
                     ' Ec2 6.8.7, tillskott av perm. brottgr.
                     synolorApp.Construction.Fatigue.PermBending.Load(iline, lAntSn, MxC, VxC, MxS, VxS, MxD, VxD, Nothing)
               End Select


               ' Each stress kind is evaluated twice, once for the min envelope and once for the
               ' max envelope. Both results go into Result under separate keys.
               For eEnvelope As enumEnvelope = enumEnvelope.min To enumEnvelope.max

                  ' The min envelope passes MxC and VxC as the two moments, and the max envelope
                  ' passes VxS and MxD. Both are taken from the values the fatigue call just
                  ' filled.
                  If eEnvelope = enumEnvelope.min Then
                     MxDFstOk = MxC
                     MxDFstUk = VxC
                  Else
                     MxDFstOk = VxS
                     MxDFstUk = MxD
                  End If

                  With DimConcreteFatigue
                     ' First geometry read uses the current envelope only to decide the tension
                     ' side. The geometry is then re-read with min for a top-tension section and
                     ' max for a bottom-tension section.
                     synolorApp.Construction.Geometry.path.GetMatt(iline, lAntSn, eEnvelope, geom)
                     eSectTens = .TensionSide(MxDFstOk, MxDFstUk, geom.h, geom.en)
                     Select Case eSectTens
                        Case enumSectionTensionSide.eTop
                           synolorApp.Construction.Geometry.path.GetMatt(iline, lAntSn, enumEnvelope.min, geom)
                        Case enumSectionTensionSide.eBottom
                           synolorApp.Construction.Geometry.path.GetMatt(iline, lAntSn, enumEnvelope.max, geom)
                     End Select

                     ' The calculator takes geometry, reinforcement and fiEff as properties, so
                     ' they must all be set before CrackControlFatigue is called.
                     .matt = geom

                     .AsTop.Area = As1 : .AsTop.d = d1
                     .AsBottom.Area = As2 : .AsBottom.d = d2

                     .fiEff = 0

                     ' The returned status code selects which stress set (StdI, StdII, or zeros
                     ' for III) is copied into the result.
                     eSLSStatusCode = .CrackControlFatigue(MxDFstOk, MxDFstUk, geom.h, geom.en)

                     structSigmaKey.eFatBend = eFatigueBending
                     structSigmaKey.eEnvelope = eEnvelope

                     structSigma.eSectionTensionSide = eSectTens

                     Select Case eSLSStatusCode
                        Case enumSLSStatusCode.I
                           structSigma.Sigmact = .StdI.Sigmact
                           structSigma.Sigmacc = .StdI.Sigmacc
                           structSigma.Sigmast = .StdI.Sigmast
                           structSigma.Sigmasc = .StdI.Sigmasc

                        Case enumSLSStatusCode.II
                           structSigma.Sigmact = .StdII.Sigmact
                           structSigma.Sigmacc = .StdII.Sigmacc
                           structSigma.Sigmast = .StdII.Sigmast
                           structSigma.Sigmasc = .StdII.Sigmasc

                        Case enumSLSStatusCode.III
                           structSigma.Sigmact = 0
                           structSigma.Sigmacc = 0
                           structSigma.Sigmast = 0
                           structSigma.Sigmasc = 0
                     End Select

                     ' Each stress kind and envelope pair is visited once per section, so Add does
                     ' not meet a duplicate within one section.
                     Result.Add(structSigmaKey, structSigma)


                  End With


               Next


            Next

            ' Ec2 6.8.5 Palmgren-Miner rule

            If synolorApp.Construction.Fatigue.RoadBridge Or synolorApp.Construction.Fatigue.Palmgren_Miner_rule Then

               ' Road bridges and the Palmgren-Miner option save only the steel stress range and
               ' the concrete edge stresses. The other branch also blends in the permanent-load
               ' stresses. In this branch "High" is read from the min envelope and "Low" from the
               ' max envelope.
               geoHighTop = GetRes(enumFatBend.eSigmast, enumEnvelope.min, enumSectionTensionSide.eTop)
               geoLowTop = GetRes(enumFatBend.eSigmast, enumEnvelope.max, enumSectionTensionSide.eTop)

               ' Top steel index is lambda times the stress range between the envelopes. For
               ' example, Lambda_s 1.2 with 180 and 120 MPa gives 1.2 * 60 = 72.
               Lindex_s = Lambda_s * Math.Abs(geoLowTop.Sigmas - geoHighTop.Sigmas)

               geoHighBottom = GetRes(enumFatBend.eSigmast, enumEnvelope.min, enumSectionTensionSide.eBottom)
               geoLowBottom = GetRes(enumFatBend.eSigmast, enumEnvelope.max, enumSectionTensionSide.eBottom)

               Lindex_s_ = Lambda_s * Math.Abs(geoLowBottom.Sigmas - geoHighBottom.Sigmas)

               ' Record order is: top low, top high, top index, bottom low, bottom high, bottom
               ' index. Fat_NN106 and Status_Fat_NN106 read it back in the same order.
               FatBendFile.DataAccess(iline, lAntSn, enumFatBendBuffer.eFatNN106, geoLowTop.Sigmas, geoHighTop.Sigmas, Lindex_s,
                                      geoLowBottom.Sigmas, geoHighBottom.Sigmas, Lindex_s_, "SAVE")

               geoHighTop = GetRes(enumFatBend.eSigmacc, enumEnvelope.min, enumSectionTensionSide.eTop)
               geoLowTop = GetRes(enumFatBend.eSigmacc, enumEnvelope.max, enumSectionTensionSide.eTop)
               geoHighBottom = GetRes(enumFatBend.eSigmacc, enumEnvelope.min, enumSectionTensionSide.eBottom)
               geoLowBottom = GetRes(enumFatBend.eSigmacc, enumEnvelope.max, enumSectionTensionSide.eBottom)

               ' Concrete edge stresses for Fat_687 are saved with zero in both index slots. Order
               ' is top max-envelope, top min-envelope, then the same for bottom.
               FatBendFile.DataAccess(iline, lAntSn, enumFatBendBuffer.eFat_687, geoLowTop.Sigmac, geoHighTop.Sigmac, 0,
                                      geoLowBottom.Sigmac, geoHighBottom.Sigmac, 0, "SAVE")

            Else

               ' In this branch eSigmacc_perm entries exist, because it is only reached when
               ' RoadBridge is false.
               geoHighTop = GetRes(enumFatBend.eSigmast, enumEnvelope.min, enumSectionTensionSide.eTop)
               geoLowTop = GetRes(enumFatBend.eSigmast, enumEnvelope.max, enumSectionTensionSide.eTop)

               Lindex_s = Lambda_s * Math.Abs(geoLowTop.Sigmas - geoHighTop.Sigmas)

               geoHighBottom = GetRes(enumFatBend.eSigmast, enumEnvelope.min, enumSectionTensionSide.eBottom)
               geoLowBottom = GetRes(enumFatBend.eSigmast, enumEnvelope.max, enumSectionTensionSide.eBottom)

               Lindex_s_ = Lambda_s * Math.Abs(geoLowBottom.Sigmas - geoHighBottom.Sigmas)

               FatBendFile.DataAccess(iline, lAntSn, enumFatBendBuffer.eFatNN106, geoLowTop.Sigmas, geoHighTop.Sigmas, Lindex_s,
                                      geoLowBottom.Sigmas, geoHighBottom.Sigmas, Lindex_s_, "SAVE")

               geoHighTop = GetRes(enumFatBend.eSigmacc_perm, enumEnvelope.min, enumSectionTensionSide.eTop)
               geoLowTop = GetRes(enumFatBend.eSigmacc_perm, enumEnvelope.max, enumSectionTensionSide.eTop)

               fh1_perm = geoHighTop.Sigmac
               fl1_perm = geoLowTop.Sigmac

               geoHighTop = GetRes(enumFatBend.eSigmacc, enumEnvelope.min, enumSectionTensionSide.eTop)
               geoLowTop = GetRes(enumFatBend.eSigmacc, enumEnvelope.max, enumSectionTensionSide.eTop)

               fh1 = geoHighTop.Sigmac
               fl1 = geoLowTop.Sigmac

               ' Interpolates from the permanent stress toward the fatigue stress by fLambda_c.
               ' For example, fh1_perm -5, fh1 -12 and fLambda_c 0.8 give -5 - 0.8 * 7 = -10.6.
               ' The same fl1_perm and fl1 values with -5 and -2 give -5 + 0.8 * 3 = -2.6.
               Lindex1 = fh1_perm - fLambda_c * (fh1_perm - fh1)
               Lindex2 = fl1_perm + fLambda_c * (fl1 - fl1_perm)

               ' Fat_NN112 and Status_Fat_NN112 load this record as fc1, fc2, Ac1, d1, As1, ds1.
               ' So Ac1 is Lindex1 and ds1 is Lindex2.
               FatBendFile.DataAccess(iline, lAntSn, enumFatBendBuffer.eFatNN112_ok, fh1_perm, fh1, Lindex1, fl1_perm, fl1, Lindex2, "SAVE")

               ' Bottom face repeats the top-face steps above and is saved under eFatNN112_uk.
               geoHighBottom = GetRes(enumFatBend.eSigmacc_perm, enumEnvelope.min, enumSectionTensionSide.eBottom)
               geoLowBottom = GetRes(enumFatBend.eSigmacc_perm, enumEnvelope.max, enumSectionTensionSide.eBottom)

               fh1_perm = geoHighBottom.Sigmac
               fl1_perm = geoLowBottom.Sigmac

               geoHighBottom = GetRes(enumFatBend.eSigmacc, enumEnvelope.min, enumSectionTensionSide.eBottom)
               geoLowBottom = GetRes(enumFatBend.eSigmacc, enumEnvelope.max, enumSectionTensionSide.eBottom)

               fh1 = geoHighBottom.Sigmac
               fl1 = geoLowBottom.Sigmac

               Lindex1 = fh1_perm - fLambda_c * (fh1_perm - fh1)
               Lindex2 = fl1_perm + fLambda_c * (fl1 - fl1_perm)

               FatBendFile.DataAccess(iline, lAntSn, enumFatBendBuffer.eFatNN112_uk, fh1_perm, fh1, Lindex1, fl1_perm, fl1, Lindex2, "SAVE")

            End If


         Next
      Next

   End Sub
   ''' <summary>
   ''' Looks up the entry for one stress kind and envelope. If the requested face is the one
   ''' recorded as in tension, it returns the tension stresses; otherwise it returns the compression
   ''' stresses. A missing key returns Nothing, which for a structure gives zero stresses.
   ''' </summary>
   Private Function GetRes(ByVal eFatigueBending As enumFatBend, ByVal eEnvelope As enumEnvelope, ByVal eSectionTensionSide As enumSectionTensionSide) As structSigmaEdge
      Dim structSigmaKey As structSigmaKey
      structSigmaKey.eFatBend = eFatigueBending
      structSigmaKey.eEnvelope = eEnvelope

      If Result.ContainsKey(structSigmaKey) Then
         Dim structSigma As structSigma = Result.Item(structSigmaKey)
         If eSectionTensionSide = structSigma.eSectionTensionSide Then
            Return New structSigmaEdge With {.Sigmac = structSigma.Sigmact, .Sigmas = structSigma.Sigmast}
         Else
            Return New structSigmaEdge With {.Sigmac = structSigma.Sigmacc, .Sigmas = structSigma.Sigmasc}
         End If
      Else
         Return Nothing
      End If
   End Function


   '===========================================================================
   ' SUB Fat_NN106
   ' Ec2 NN.106 Fatigue reinforcement: Bending
   '===========================================================================
   Public Sub Fat_NN106(ByVal Lines As System.Collections.Generic.List(Of Integer), ByRef lAntalSnitt As Integer, ByRef fLambda_s_span As Single, ByRef fLambda_s_sup As Single, ByRef MxDFstOk As Single, ByRef MxDFstUk As Single)

      Dim eSigmaS As Single
      Dim dSigmaS As Single
      Dim MxD As Single
      Dim Ac As Single
      Dim d As Single
      Dim ds1 As Single

      Dim Mx1Ok As String
      Dim bFirst As Boolean = True

      ' Rows are picked by position (0 to 8), so the English and Swedish arrays must keep the same
      ' order and count.
      Dim a11 As String() = {
         "Fatigue reinforcement bending, (Ec2 NN.101/NN.106)..........@",
         "Lambda,s,span.........................................  -.-",
         "Lambda,s,support......................................  -.-",
         "Delta Sigma,s,equ top, expression (Ec2 6.71)........... ---.-",
         "Delta Sigma,s,equ bottom, expression (Ec2 6.71)........ ---.-",
         "Delta Sigma,s...........................................dst",
         "               Steel top........ Steel bottom.......",
         "Line  Sect     Sst   Sst    dst    Sst    Sst    dst",
         " no    no     MPa    MPa    MPa    MPa    MPa    MP"
      }

      Dim a11swe As String() = {
            "Utmattning armering böjning, (Ec2 NN.101/NN.106)............@",
            "Lambda,s,span.........................................  -.-",
            "Lambda,s,support......................................  -.-",
            "Max delta Sigma,st ök.................................. ---.-",
            "Max delta Sigma,st uk.................................. ---.-",
            "Delta Sigma,s.............................................dst",
            "             Stål ök....         Stål uk....",
            "Linje Snitt   Sst   Sst     dst    Sst    Sst    dst",
            " nr    nr     MPa    MPa    MPa    MPa    MPa    MPa"
         }


      Dim a11Selected As String()

      If clsfrm.CurrentLanguage = enumLanguage.Sv Then a11Selected = a11swe Else a11Selected = a11

      ' AddRows(2), AddText and BeginTable come before the row loop, and EndTable follows it, so
      ' every row lands inside one table.
      synolorApp.Doc.AddRows(2)
      synolorApp.Doc.AddText(a11Selected(0))
      synolorApp.Doc.BeginTable(5)

      For Each iLine As Integer In Lines

         For lAntSn As Integer = 0 To lAntalSnitt - 1

            ' Only sections for which omUtSnitt returns True are printed.
            If synolorApp.Construction.Reportstd.omUtSnitt(lAntSn) Then
               ' Column headings are written whenever PrintHeading(1) returns True. bFirst
               ' restricts the lambda and limit block to the first such time.
               If synolorApp.Doc.PrintHeading(1) Then
                  If bFirst Then
                     synolorApp.Doc.AddRows(1)
                     synolorApp.Doc.AddWrite({"A", "T56", "F6.2"}, {a11Selected(1), fLambda_s_span})
                     synolorApp.Doc.AddWrite({"A", "T56", "F6.2"}, {a11Selected(2), fLambda_s_sup})
                     synolorApp.Doc.AddWrite({"A", "T56", "F6.1"}, {a11Selected(3), MxDFstOk})
                     synolorApp.Doc.AddWrite({"A", "T56", "F6.1"}, {a11Selected(4), MxDFstUk})
                     synolorApp.Doc.AddText(a11Selected(5))
                  End If
                  synolorApp.Doc.AddRows(1)
                  synolorApp.Doc.AddText(a11Selected(6))
                  synolorApp.Doc.AddText(a11Selected(7))
                  synolorApp.Doc.AddText(a11Selected(8))
                  bFirst = False
               End If

               ' MxD receives the top index and ds1 the bottom index, as FatBendCalc saved them.
               FatBendFile.DataAccess(iLine, lAntSn, enumFatBendBuffer.eFatNN106, eSigmaS, dSigmaS, MxD, Ac, d, ds1, "LOAD")

               ' For example, MxD 72 with MxDFstOk 70 flags the row even when the bottom index
               ' passes.
               If MxD > MxDFstOk Then
                  Mx1Ok = "*"
               ElseIf ds1 > MxDFstUk Then
                  Mx1Ok = "*"
               Else
                  Mx1Ok = " "
               End If

               synolorApp.Doc.AddWrite({"A", "I6", "T12", "F7.1", "F7.1", "F7.1", "F7.1", "F7.1", "F7.1", "1X", "A"},
                                   {clsLines.desc4(iLine), lAntSn + 1, eSigmaS, dSigmaS, MxD, Ac, d, ds1, Mx1Ok})
            End If

         Next

      Next

      synolorApp.Doc.EndTable()

   End Sub

   '******************************************************************************
   ' SUB Fat_NN112
   ' Ec2-ENV 1992-1-1:1991 NN.112, Fatigue check of compressive stresses.
   '**********************************************************************

   Public Sub Fat_NN112(ByVal Lines As System.Collections.Generic.List(Of Integer), ByRef lAntalSnitt As Integer, ByRef Lambda_c As Single, ByRef fcdfat As Single)

      Dim bFirst As Boolean = True
      Dim fc1 As Single
      Dim fc2 As Single
      Dim FcKvot As Single
      Dim fh1 As Single
      Dim Lindex_c As Single
      Dim fl1 As Single
      Dim Ac1 As Single
      Dim d1 As Single
      Dim As1 As Single
      Dim ds1 As Single

      Dim a12 As String() = {
         "Fatigue concrete bending, (Ec2 NN.112).................@",
         "Lambda,c*FI.............................................  -.-",
         "fcd,fat.................................................  -.-",
         "14*(1-Ecd,max,equ)/(1-Requ)^1/2>6......................  kvot",
         "                Sigma................                       ",
         "Line  Sect        perm  min71  max71   Requ   Kvot      ",
         " no    no          MPa    MPa    MPa               "
      }

      Dim a12swe As String() = {
         "Utmattning betong böjning, (Ec2 NN.112).................@",
         "Lambda,c*FI.............................................  -.-",
         "fcd,fat.................................................  -.-",
         "14*(1-Ecd,max,equ)/(1-Requ)^1/2........................ kvot",
         "            Sigma...........                                ",
         "Line  Sect  perm    min71  max71   Requ   Kvot      ",
         " no    no      MPa    MPa    MPa               "
      }


      Dim a12Selected As String()

      If clsfrm.CurrentLanguage = enumLanguage.Sv Then a12Selected = a12swe Else a12Selected = a12

      synolorApp.Doc.AddRows(2)
      synolorApp.Doc.AddText(a12Selected(0))
      synolorApp.Doc.BeginTable(5)

      For Each iLine As Integer In Lines

         For lAntSn As Integer = 0 To lAntalSnitt - 1
            If synolorApp.Construction.Reportstd.omUtSnitt(lAntSn) Then
               If synolorApp.Doc.PrintHeading(1) Then
                  If bFirst Then
                     synolorApp.Doc.AddRows(1)
                     synolorApp.Doc.AddWrite({"A", "T56", "F6.2"}, {a12Selected(1), Lambda_c})
                     synolorApp.Doc.AddWrite({"A", "T56", "F6.2"}, {a12Selected(2), fcdfat})
                     synolorApp.Doc.AddText(a12Selected(3))
                  End If
                  synolorApp.Doc.AddRows(1)
                  synolorApp.Doc.AddText(a12Selected(4))
                  synolorApp.Doc.AddText(a12Selected(5))
                  synolorApp.Doc.AddText(a12Selected(6))
                  bFirst = False
               End If

               ' Here Ac1 is the interpolated high value and ds1 the interpolated low value. Both
               ' are divided by fcdfat to give relative stresses.
               FatBendFile.DataAccess(iLine, lAntSn, enumFatBendBuffer.eFatNN112_ok, fc1, fc2, Ac1, d1, As1, ds1, "LOAD")

               fh1 = Math.Abs(Ac1 / fcdfat)
               fl1 = Math.Abs(ds1 / fcdfat)

               ' A face is printed only when both relative values exceed 0.001. This keeps the
               ' division below away from zero.
               If Math.Abs(fh1) > 1 / 1000 And Math.Abs(fl1) > 1 / 1000 Then
                  FcKvot = fh1 / fl1
                  ' The ratio must stay below 0.999 so the square root argument is positive. For
                  ' example, fh1 0.2 and fl1 0.5 give ratio 0.4 and index 14 * 0.5 / sqrt(0.6),
                  ' about 9.04. A ratio of 0.999 or more prints the stresses without ratio and
                  ' index.
                  If FcKvot < 0.999 Then
                     Lindex_c = 14.0F * (1.0F - fl1) / Math.Sqrt(1.0F - FcKvot)
                     synolorApp.Doc.AddWrite({"A", "I6", "2X", "A", "T17", "F7.1", "F7.1", "F7.1", "F7.1", "F7.1"},
                                         {clsLines.desc4(iLine), lAntSn + 1, "Top", fc1, fc2, As1, FcKvot, Lindex_c})
                  Else
                     synolorApp.Doc.AddWrite({"A", "I6", "2X", "A", "T17", "F7.1", "F7.1", "F7.1"},
                                         {clsLines.desc4(iLine), lAntSn + 1, "Top", fc1, fc2, As1})
                  End If
               End If

               ' Bottom face repeats the top-face steps on the eFatNN112_uk record.
               FatBendFile.DataAccess(iLine, lAntSn, enumFatBendBuffer.eFatNN112_uk, fc1, fc2, Ac1, d1, As1, ds1, "LOAD")

               fh1 = Math.Abs(Ac1 / fcdfat)
               fl1 = Math.Abs(ds1 / fcdfat)

               If Math.Abs(fh1) > 1 / 1000 And Math.Abs(fl1) > 1 / 1000 Then
                  FcKvot = fh1 / fl1
                  If FcKvot < 0.999 Then
                     Lindex_c = 14.0F * (1.0F - fl1) / Math.Sqrt(1.0F - FcKvot)
                     synolorApp.Doc.AddWrite({"A", "I6", "2X", "A", "T17", "F7.1", "F7.1", "F7.1", "F7.1", "F7.1"},
                                         {clsLines.desc4(iLine), lAntSn + 1, "Bot", fc1, fc2, As1, FcKvot, Lindex_c})
                  Else
                     synolorApp.Doc.AddWrite({"A", "I6", "2X", "A", "T17", "F7.1", "F7.1", "F7.1"},
                                         {clsLines.desc4(iLine), lAntSn + 1, "Bot", fc1, fc2, As1})
                  End If
               End If
            End If
         Next

      Next
      synolorApp.Doc.EndTable()

   End Sub
   '******************************************************************************
   ' SUB Fat_687
   ' Ec2-ENV 1992-1-1:1991 6.8.7, Fatigue check of compressive stresses:
   ' Combined bending moments and axial forces.
   '**********************************************************************


   Public Sub Fat_687(ByVal Lines As System.Collections.Generic.List(Of Integer), ByRef lAntalSnitt As Integer, ByRef Lambda_c As Single, ByRef fcdfat As Single)


      Dim fc1 As Single
      Dim fc2 As Single
      Dim Ac1 As Single
      Dim d1 As Single
      Dim As1 As Single

      Dim bFirst As Boolean = True
      Dim k1max As Single
      Dim k2max As Single
      Dim k1min As Single
      Dim k2min As Single
      Dim l_eq As Single
      Dim l_eq_min As Single
      Dim Sign As String
      Dim a14 As String() = {
         "Fatigue bending concrete (Ec2 6.8.7).......................@",
         "k1=Sigmac/fcd,fat / k2=0,5+0,45*Sigmac,min/fcd,fat (Ec2 6.77)",
         "Lambda,c................................................  -.-",
         "fcd,fat expression (Ec2 6.76).......................... ---.-",
         "           Sigma,cc,top........... Sicma,cc,bottom....",
         "Line  Sect   min   max   k1  k2    min   max  k1   k2  ",
         " no    no    MPa   MPa             MPa   MPa           "
      }

      Dim a14swe As String() = {
         "Utmattning betong ekv 6.77..................@",
         "k1=Sigmac/fcd,fat / k2=0,5+0,45*Sigmac,min/fcd,fat",
         "Lambda,c................................................  -.-",
         "fcd,fat................................................ ---.-",
         "            Scc ök ök........... Scc uk..........",
         "Linje Snitt  min   max   k1  k2    min   max  k1   k2    ",
         " nr    nr    MPa   MPa             MPa   MPa            "
      }

      Dim a14Selected As String()

      If clsfrm.CurrentLanguage = enumLanguage.Sv Then a14Selected = a14swe Else a14Selected = a14

      synolorApp.Doc.AddRows(2)
      synolorApp.Doc.AddText(a14Selected(0))
      synolorApp.Doc.BeginTable(5)

      For Each iLine As Integer In Lines
         For lAntSn As Integer = 0 To lAntalSnitt - 1

            If synolorApp.Construction.Reportstd.omUtSnitt(lAntSn) Then
               If synolorApp.Doc.PrintHeading(1) Then
                  If bFirst Then
                     synolorApp.Doc.AddRows(1)
                     synolorApp.Doc.AddText(a14Selected(1))
                     synolorApp.Doc.AddWrite({"A", "T56", "F6.1"}, {a14Selected(2), Lambda_c})
                     synolorApp.Doc.AddWrite({"A", "T56", "F6.1"}, {a14Selected(3), fcdfat})
                     synolorApp.Doc.AddRows(1)
                  End If
                  synolorApp.Doc.AddText(a14Selected(4))
                  synolorApp.Doc.AddText(a14Selected(5))
                  synolorApp.Doc.AddText(a14Selected(6))
                  bFirst = False
               End If

               ' fc1 and fc2 receive the top edge stresses, and d1 and As1 the bottom ones. The
               ' two index slots were saved as zero.
               FatBendFile.DataAccess(iLine, lAntSn, enumFatBendBuffer.eFat_687, fc1, fc2, Ac1, d1, As1, Ac1, "LOAD")

               ' For example, fc1 -6 and fc2 -12 with fcdfat 20 give k1max 0.3 and k2max 0.6.
               k1max = KvotSigmacfcdfat(fc1, fcdfat)
               k2max = KvotSigmacfcdfat(fc2, fcdfat)
               k1min = KvotSigmacfcdfat(d1, fcdfat)
               k2min = KvotSigmacfcdfat(As1, fcdfat)

               Sign = " "
               ' A 0.005 margin is added to the limit before comparing. With 0.3 and 0.6 the limit
               ' is min(0.635, 0.77, 0.9) + 0.005 = 0.64, so 0.6 passes.
               l_eq = EkvationEc2_677(k1max, k2max) + 0.005
               If k1max > l_eq Or k2max > l_eq Then Sign = " *"
               l_eq_min = EkvationEc2_677(k1min, k2min) + 0.005
               If k1min > l_eq_min Or k2min > l_eq_min Then Sign = " *"

               ' The printed values per face are the two stresses, the larger ratio and the limit.
               ' The sign column is "*" if either face fails.
               synolorApp.Doc.AddWrite({"A", "I6", "F6.1", "F6.1", "F5.2", "F5.2", "F6.1", "F6.1", "F5.2", "F5.2", "A"},
                                   {clsLines.desc4(iLine), lAntSn + 1, fc1, fc2, basMath.Max(k1max, k2max), l_eq,
                                    d1, As1, basMath.Max(k1min, k2min), l_eq_min, Sign})

            End If
         Next
      Next

      synolorApp.Doc.EndTable()

   End Sub

   ''' <summary>
   ''' A positive stress is treated as tension and gives a ratio of 0. Otherwise the ratio is the
   ''' compressive stress relative to fcdfat, for example -8 / 20 gives 0.4.
   ''' </summary>
   Public Function KvotSigmacfcdfat(ByRef Sigmac As Single, ByRef fcdfat As Single) As Single
      If Sigmac > 0 Then Return 0 Else Return Math.Abs(Sigmac / fcdfat)
   End Function

   ''' <summary>
   ''' Limit for the relative compressive stress: 0.5 + 0.45 times the smaller ratio, capped at 0.9.
   ''' </summary>
   Public Function EkvationEc2_677(ByRef k1 As Single, ByRef k2 As Single) As Single
      ' A zero ratio, as returned for tension, gives a limit of 0.5.
      If k1 < 0.000001 Or k1 < 0.000001 Then Return 0.5
      If k1 < 0.000001 Then Return Math.Min(0.5 + 0.45 * k2, 0.9)
      ' For example, k1 0.3 and k2 0.6 give min(0.635, 0.77, 0.9) = 0.635.
      Return Math.Min(0.5 + 0.45 * k1, Math.Min(0.5 + 0.45 * k2, 0.9))
   End Function


   ''' <summary>
   ''' Applies the Fat_687 test to one section across all given lines. It returns NOK at the first
   ''' line where either face exceeds its limit plus 0.005, and OK only if every line passes.
   ''' </summary>
   Public Function Status_Fat_687(ByVal Lines As System.Collections.Generic.List(Of Integer), ByVal Section As Integer, ByRef Lambda_c As Single, ByRef fcdfat As Single) As enumFatStatus
      Dim k1max As Single
      Dim k2max As Single
      Dim k1min As Single
      Dim k2min As Single
      Dim l_eq As Single
      Dim l_eq_min As Single

      Dim fc1 As Single
      Dim fc2 As Single
      Dim Ac1 As Single
      Dim d1 As Single
      Dim As1 As Single

      For Each iLine In Lines

         FatBendFile.DataAccess(iLine, Section, enumFatBendBuffer.eFat_687, fc1, fc2, Ac1, d1, As1, Ac1, "LOAD")

         k1max = KvotSigmacfcdfat(fc1, fcdfat)
         k2max = KvotSigmacfcdfat(fc2, fcdfat)
         k1min = KvotSigmacfcdfat(d1, fcdfat)
         k2min = KvotSigmacfcdfat(As1, fcdfat)

         l_eq = EkvationEc2_677(k1max, k2max) + 0.005
         If k1max > l_eq Or k2max > l_eq Then Return enumFatStatus.Status_Fat_687_NOK
         l_eq_min = EkvationEc2_677(k1min, k2min) + 0.005
         If k1min > l_eq_min Or k2min > l_eq_min Then Return enumFatStatus.Status_Fat_687_NOK

      Next

      Return enumFatStatus.Status_Fat_687_OK

   End Function


   ''' <summary>
   ''' Reads the top and bottom eFatNN112 records for one section and forms the same ratio and index
   ''' as Fat_NN112. The only value returned is Status_Fat_NN112_OK.
   ''' </summary>
   Public Function Status_Fat_NN112(ByVal Lines As System.Collections.Generic.List(Of Integer), ByVal Section As Integer, ByRef fcdfat As Single) As enumFatStatus

      Dim fc1 As Single
      Dim fc2 As Single
      Dim Ac1 As Single
      Dim d1 As Single
      Dim As1 As Single
      Dim ds1 As Single

      Dim fh1 As Single
      Dim fl1 As Single
      Dim FcKvot As Single
      Dim Lindex_c As Single

      For Each iLine In Lines

         FatBendFile.DataAccess(iLine, Section, enumFatBendBuffer.eFatNN112_ok, fc1, fc2, Ac1, d1, As1, ds1, "LOAD")

         fh1 = Math.Abs(Ac1 / fcdfat)
         fl1 = Math.Abs(ds1 / fcdfat)

         If Math.Abs(fh1) > 1 / 1000 And Math.Abs(fl1) > 1 / 1000 Then
            FcKvot = fh1 / fl1
            If FcKvot < 0.999 Then
               Lindex_c = 14.0F * (1.0F - fl1) / Math.Sqrt(1.0F - FcKvot)
            End If
         End If

         FatBendFile.DataAccess(iLine, Section, enumFatBendBuffer.eFatNN112_uk, fc1, fc2, Ac1, d1, As1, ds1, "LOAD")

         fh1 = Math.Abs(Ac1 / fcdfat)
         fl1 = Math.Abs(ds1 / fcdfat)

         If Math.Abs(fh1) > 1 / 1000 And Math.Abs(fl1) > 1 / 1000 Then
            FcKvot = fh1 / fl1
            If FcKvot < 0.999 Then
               Lindex_c = 14.0F * (1.0F - fl1) / Math.Sqrt(1.0F - FcKvot)
            End If
         End If

      Next

      Return enumFatStatus.Status_Fat_NN112_OK

   End Function

   ''' <summary>
   ''' Applies the Fat_NN106 flag test to one section across all given lines. It returns NOK at the
   ''' first line whose top or bottom index exceeds its limit.
   ''' </summary>
   Public Function Status_Fat_NN106(ByVal Lines As System.Collections.Generic.List(Of Integer), ByVal Section As Integer, ByRef MxDFstOk As Single, ByRef MxDFstUk As Single) As enumFatStatus
      Dim eSigmaS As Single
      Dim dSigmaS As Single
      Dim MxD As Single
      Dim Ac As Single
      Dim d As Single
      Dim ds1 As Single

      For Each iLine In Lines

         FatBendFile.DataAccess(iLine, Section, enumFatBendBuffer.eFatNN106, eSigmaS, dSigmaS, MxD, Ac, d, ds1, "LOAD")

         If MxD > MxDFstOk Then Return enumFatStatus.Status_Fat_NN106_NOK
         If ds1 > MxDFstUk Then Return enumFatStatus.Status_Fat_NN106_NOK
      Next

      Return enumFatStatus.Status_Fat_NN106_OK

   End Function

End Class
