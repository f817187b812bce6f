''' <summary>
''' Declares three enumerations used as integer codes: a language choice, an ordered list of
''' input-parameter indices, and three modes for reducing force rows. None of them holds state or
''' runs logic, so callers depend only on the values that come from declaration order.
''' </summary>
Public Enum enumLanguage
    ''' <summary>
    ''' En is 0 and Sv is 1, so an unset enumLanguage variable holds En.
    ''' </summary>
    En
    Sv
End Enum

'----------------- inparameters for ETP(SSE) and D2A
Public Enum enumInPar
    ''' <summary>
    ''' Values run from zero in listed order: eId_version is 6, eSystem_Norm 64. Inserting or moving
    ''' a member shifts every later value.
    ''' </summary>
    eId_Calc
    eId_Program
    eId_Projekt
    eId_Position
    eId_Beskrivning
    eId_Bilaga
    eId_version
    ''' <summary>
    ''' From here members come in N, M, V triples: one plain ULS triple, then Ok and Uk triples per
    ''' group.
    ''' </summary>
    eSnittkraft_ULS_Idx_NEd
    ''' <summary>
    ''' With NEd at 7, this member is 8 and VEd is 9. The Ok triple then takes 10 to 12 and the Uk
    ''' triple 13 to 15.
    ''' </summary>
    eSnittkraft_ULS_Idx_MEd
    eSnittkraft_ULS_Idx_VEd
    eSnittkraft_ULS_Idx_Ned_Ok
    eSnittkraft_ULS_Idx_Med_Ok
    eSnittkraft_ULS_Idx_Ved_Ok
    eSnittkraft_ULS_Idx_Ned_Uk
    eSnittkraft_ULS_Idx_Med_Uk
    eSnittkraft_ULS_Idx_Ved_Uk
    ''' <summary>
    ''' Each later group has only an Ok and a Uk triple, six members in all, so each group starts
    ''' six above the one before. SLS K starts at 16 and SLS QP at 22. The fatigue groups start at
    ''' 28, 34, 40, 46, 52 and 58.
    ''' </summary>
    eSnittkraft_SLS_K_Idx_NEd_Ok
    eSnittkraft_SLS_K_Idx_Med_Ok
    eSnittkraft_SLS_K_Idx_VEd_Ok
    eSnittkraft_SLS_K_Idx_NEd_Uk
    eSnittkraft_SLS_K_Idx_MEd_Uk
    eSnittkraft_SLS_K_Idx_VEd_Uk
    eSnittkraft_SLS_QP_Idx_NEd_Ok
    eSnittkraft_SLS_QP_Idx_MEd_Ok
    eSnittkraft_SLS_QP_Idx_VEd_ok
    eSnittkraft_SLS_QP_Idx_NEd_Uk
    eSnittkraft_SLS_QP_Idx_MEd_Uk
    eSnittkraft_SLS_QP_Idx_VEd_Uk
    eSnittkraft_Fat_PermBend_Idx_NEd_OK
    eSnittkraft_Fat_PermBend_Idx_MEd_OK
    eSnittkraft_Fat_PermBend_Idx_VEd_OK
    eSnittkraft_Fat_PermBend_Idx_NEd_UK
    eSnittkraft_Fat_PermBend_Idx_MEd_UK
    eSnittkraft_Fat_PermBend_Idx_VEd_UK
    eSnittkraft_Fat_PermShear_Idx_NEd_OK
    eSnittkraft_Fat_PermShear_Idx_MEd_OK
    eSnittkraft_Fat_PermShear_Idx_VEd_OK
    eSnittkraft_Fat_PermShear_Idx_NEd_UK
    eSnittkraft_Fat_PermShear_Idx_MEd_UK
    eSnittkraft_Fat_PermShear_Idx_VEd_UK
    eSnittkraft_Fat_VarBend_Idx_NEd_OK
    eSnittkraft_Fat_VarBend_Idx_MEd_OK
    eSnittkraft_Fat_VarBend_Idx_VEd_OK
    eSnittkraft_Fat_VarBend_Idx_NEd_UK
    eSnittkraft_Fat_VarBend_Idx_MEd_UK
    eSnittkraft_Fat_VarBend_Idx_VEd_UK
    eSnittkraft_Fat_VarShear_Idx_NEd_OK
    eSnittkraft_Fat_VarShear_Idx_MEd_OK
    eSnittkraft_Fat_VarShear_Idx_VEd_OK
    eSnittkraft_Fat_VarShear_Idx_NEd_UK
    eSnittkraft_Fat_VarShear_Idx_MEd_UK
    eSnittkraft_Fat_VarShear_Idx_VEd_UK
    eSnittkraft_Fat_CyclicBend_Idx_NEd_OK
    eSnittkraft_Fat_CyclicBend_Idx_MEd_OK
    eSnittkraft_Fat_CyclicBend_Idx_VEd_OK
    eSnittkraft_Fat_CyclicBend_Idx_NEd_UK
    eSnittkraft_Fat_CyclicBend_Idx_MEd_UK
    eSnittkraft_Fat_CyclicBend_Idx_VEd_UK
    eSnittkraft_Fat_CyclicShear_Idx_NEd_OK
    eSnittkraft_Fat_CyclicShear_Idx_MEd_OK
    eSnittkraft_Fat_CyclicShear_Idx_VEd_OK
    eSnittkraft_Fat_CyclicShear_Idx_NEd_UK
    eSnittkraft_Fat_CyclicShear_Idx_MEd_UK
    eSnittkraft_Fat_CyclicShear_Idx_VEd_UK
    ''' <summary>
    ''' Follows the 57 section-force members, so adding a group of six moves it to 70.
    ''' </summary>
    eSystem_Norm
    ''' <summary>
    ''' The eight eParam members from here through eParam_All_support_intermediate take 65 to 72.
    ''' </summary>
    eParam_SpanCykler
    eParam_Fatigue_Method
    eParam_Fatigue_Lambdac
    eParam_Fatigue_Lambdas_span
    eParam_Fatigue_Lambdas_support
    eParam_Bygel_Bockningsradie
    eParam_Bygel_Reduktion
    eParam_All_support_intermediate
    ''' <summary>
    ''' The shear-reinforcement block starts here at 73. Its ten column members take 74 to 83, and
    ''' ecdb_Reinforcement_count follows at 84.
    ''' </summary>
    eArmering_Inlagd_Skjuvning_rad_Antal
    eArmering_Inlagd_Skjuvning_rad_kol_Littera
    eArmering_Inlagd_Skjuvning_rad_kol_eRef
    eArmering_Inlagd_Skjuvning_rad_kol_xRef
    eArmering_Inlagd_Skjuvning_rad_kol_xBeg
    eArmering_Inlagd_Skjuvning_rad_kol_xEnd
    eArmering_Inlagd_Skjuvning_rad_kol_Area
    eArmering_Inlagd_Skjuvning_rad_kol_diam
    eArmering_Inlagd_Skjuvning_rad_kol_Beta
    eArmering_Inlagd_Skjuvning_rad_kol_Teta
    eArmering_Inlagd_Skjuvning_rad_kol_Skar
    ecdb_Reinforcement_count
    eParam_kt
    eParam_wkmaxOk
    eParam_wkmaxUk
    eParam_ZetaOk
    eParam_ZetaUk
    eParam_BetaBygel
    eParam_Teta
    eParam_SkarPerBygel
    eParam_Betong_Al
    eParam_Betong_lbrqd
    eParam_SLSCrackWidth_Fieff
    eParam_SLSCrackControl_Fieff
    eParam_Classification_Calc
    eParam_Classification_ARef
    eParam_Classification_BRef
    eParam_Classification_ANew_bending
    eParam_Classification_BNew_bending
    eParam_Report_IncludeULSBending
    eParam_Report_IncludeULSShear
    eParam_Report_IncludeSLSBending
    eParam_Report_IncludeSLSCrackControl
    eParam_Report_IncludeFatigue
    ''' <summary>
    ''' As the last member this is 107, so the enum spans 108 values from 0 to 107, and an array
    ''' indexed by every member needs 108 slots.
    ''' </summary>
    eParam_Report_Antalsnitt
End Enum
''' <summary>
''' Friend, so visible only inside this assembly.
''' </summary>
Friend Enum enumForceRowReduction
    ''' <summary>
    ''' Values run 0, 1 and 2 in listed order, so rb8 is also the default of any unset field of this
    ''' type.
    ''' </summary>
    rb8
    SupportEdge
    FE_ElementEdge
End Enum
