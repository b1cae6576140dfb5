' Follows one file between checks: setFileOnTest records its name and size and starts a test,
' IsFileStable compares a later size with that record, and ResetFile ends the test.
Option Strict Off
Option Explicit On

Public Class oFileStability
	
	Private sFilename As String
	Private iSize As Integer
	Private bFileTestStart As Boolean
	
	Public Sub New()
		sFilename = ""
		bFileTestStart = False
	End Sub
	
	Public Sub setFileOnTest(ByVal sf As String, ByVal iZ As Integer)
		sFilename = sf
		iSize = iZ
		bFileTestStart = True
	End Sub
	
	Public Function getFileOnTest() As String
		getFileOnTest = sFilename
	End Function
	
	Public Function getSizeOnTest() As Integer
		getSizeOnTest = iSize
	End Function
	
	Public Function IsFileOnTest() As Boolean
		IsFileOnTest = bFileTestStart
	End Function
	
	Public Function IsFileStable(ByVal iZ As Integer)
		' The second = compares, so the result is True only when the size is unchanged.
		IsFileStable = iZ = iSize
	End Function
	
	Public Sub ResetFile()
		bFileTestStart = False
	End Sub
End Class
