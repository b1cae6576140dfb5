' Holds one extension format entry: a name, a poss string, and unit and magnitude codes, all set
' together by Init (which always returns 0) and read back by the getters.
Option Strict On
Option Explicit On
Public Class oExtFormat
	Private sNom As String
	Private sPoss As String
	Private iUnitat As Integer
	Private iMag As Integer

	Public Function Init(ByVal lsNom As String, ByVal lsPoss As String, ByVal liUnitat As Integer, ByVal liMag As Integer) As Integer
		sNom = lsNom
		sPoss = lsPoss
		iUnitat = liUnitat
		iMag = liMag
		Init = 0
	End Function
	Function getNom() As String
		getNom = sNom
	End Function
	Function getPoss() As String
		getPoss = sPoss
	End Function
	Function getUnitat() As Integer
		getUnitat = iUnitat
	End Function
	Function getMagnitud() As Integer
		getMagnitud = iMag
	End Function
End Class
