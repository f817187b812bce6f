Public Enum enumLanguage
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
    eSnittkraft_ULS_Idx_MEd
    eSnittkraft_ULS_Idx_VEd
    eSnittkraft_ULS_Idx_Ned_Ok
    eSnittkraft_ULS_Idx_Med_Ok
    eSnittkraft_ULS_Idx_Ved_Ok
    eSnittkraft_ULS_Idx_Ned_Uk
    eSnittkraft_ULS_Idx_Med_Uk
    eSnittkraft_ULS_Idx_Ved_Uk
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
End Enum
''' <summary>
''' Friend, so visible only inside this assembly.
''' </summary>
Friend Enum enumForceRowReduction
    rb8
    SupportEdge
    FE_ElementEdge
End Enum
