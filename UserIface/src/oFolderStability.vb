' Follows one folder between checks: setFolderOnTest stores its name and file count and starts a
' test, IsFolderStable compares a later count, and ResetFolder ends the test.
Option Strict Off
Option Explicit On

Public Class oFolderStability
	
	Private sFolderName As String
	Private iNumFiles As Integer
	Private bFolderTestStart As Boolean
	
	Public Sub New()
		sFolderName = ""
		bFolderTestStart = False
	End Sub
	
	Public Sub setFolderOnTest(ByVal sf As String, ByVal i As Integer)
		sFolderName = sf
		iNumFiles = i
		bFolderTestStart = True
	End Sub
	
	Public Function getFolderOnTest() As String
		getFolderOnTest = sFolderName
	End Function
	
	Public Function getNumFilesOnTest() As Integer
		getNumFilesOnTest = iNumFiles
	End Function
	
	Public Function IsFolderOnTest() As Boolean
		IsFolderOnTest = bFolderTestStart
	End Function
	
	Public Function IsFolderStable(ByVal i As Integer)
		IsFolderStable = i = iNumFiles
	End Function
	
	Public Sub ResetFolder()
		' Only the flag clears; the stored name and count remain until the next setFolderOnTest
		' call.
		bFolderTestStart = False
	End Sub
End Class
