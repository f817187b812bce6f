Public Enum enumDialogStatus
    eBreak
    eNext
    ePrevious
End Enum
Public Enum enumPathType
    eClassA
    eClassB
End Enum
Public Enum enumMethod
    eMethod_NN2Road_bridge
    eMethod_NN3Railway_bridge
    eMethod_Palmgren_Miner_rule
End Enum
Public Enum enumFatBendBuffer
    eFatNN106
    eFat_687
    eFatNN112_ok
    eFatNN112_uk
End Enum
Public Enum enumFatigueForces
    eBendingReinforcment
    eBendingConcrete
    eCyclicBend
    eShear
End Enum
Public Enum enumFatStatus
    Status_Fat_NN106_OK
    Status_Fat_NN106_NOK
    Status_Fat_687_OK
    Status_Fat_687_NOK
    Status_Fat_NN112_OK
    Status_FatShear_687_OK
    Status_FatShear_687_NOK
    Status_FatShearRes_OK
    Status_FatShearRes_NOK
End Enum
Public Enum enumKurvaSst
    eSst1
    eSst2
    eDeltaSst
    eMaxDeltaFst
End Enum
Public Enum enumSectionTensionSide
    eTop
    eBottom
End Enum
''' <summary>
''' I uncracked, II cracked, III no equilibrium state.
''' </summary>
Public Enum enumSLSStatusCode
    I
    II
    III
End Enum
Public Enum enumTvarSnittsTyper
    eRegtangulart
    eT_tvarsnitt
    eKant_balk
    esoff_balk
    e8_kantigt
    eI_tvarsnitt
    eplatta
    eTragBalk
    ePlattbalk
End Enum

Public Structure structNodeCoord
    Public Label As Integer
    Public XCoord As Single
    Public YCoord As Single
    Public ZCoord As Single
End Structure
''' <summary>
''' The shell elements that reference one node.
''' </summary>
Public Structure structNodeCoupling
    Public Element1 As String
    Public Element1ref As Integer
    Public Element2 As String
    Public TimesReferencedInElement As Integer
End Structure
''' <summary>
''' The element at an outer node and that element's direction, a unit vector in global X, Y and Z.
''' </summary>
Public Structure StructNodeDirection
    Public Element As String
    Public XDir As Single
    Public YDir As Single
    Public ZDir As Single
End Structure
Public Structure typeSectionGeometry
    Public h As Single
    Public en As Single
End Structure
