''' <summary>
''' Supplies descriptive text row by row and creates the concrete designer that runs the
''' calculations. GetAboutText gives True for indexes 0 to 8, setting the text and marking rows 1,
''' 3, 5 and 7 as headings. Any other index gives False and leaves szRad and bRubrik unchanged, so
''' callers can stop at the first False.
''' </summary>
Public Class clscaeApp
	Inherits clscaeApp_bas

	Public Construction As New clsConcreteDesigner
	Public Function GetAboutText(r As Integer, ByRef szRad As String, ByRef bRubrik As Boolean) As Boolean
		GetAboutText = True
		Select Case r
			Case 0
				bRubrik = False
				szRad = "Program for calculation of reinforcement for bridges Eurocode 2 EN 1992-1-1:2004."
			Case 1
				bRubrik = True
				szRad = "Technical description"
			Case 2
				bRubrik = False
				szRad = ""
			Case 3
				bRubrik = True
				szRad = "ULS"
			Case 4
				bRubrik = False
				szRad = "Bending with axial force is calculated according to section 6.1. Shear i calculated according to section 6.2.2 and 6.2.3."
			Case 5
				bRubrik = True
				szRad = "SLS"
			Case 6
				bRubrik = False
				szRad = "In each section the reinforcement is calculated according to section 7.3.4."
			Case 7
				bRubrik = True
				szRad = "Fatigue"
			Case 8
				bRubrik = False
				szRad = "Reinforcement is calculated according to section 6.8.5." & vbCrLf & _
						"Concrete is calculated according to section 6.8.7." & vbCrLf & _
						"Shear is calculated according to section 6.8.7."
			Case Else
				GetAboutText = False
		End Select
	End Function
End Class
