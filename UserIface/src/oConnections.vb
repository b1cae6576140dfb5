' Keeps the list of configured server connections. oConnection holds one server's network, FTP,
' queue, pattern-recognition and composition settings, together with three stability testers.
' oConnections stores up to eleven of them in a fixed array, with a count and a selected index.
' Init fills the list from the data-path config XML through NEWreadServers; if that read fails, it
' adds one built-in default entry and marks the list invalid. Add copies a connection into the
' next slot, Delete shifts later entries down, Substituir replaces a slot by reference, and
' Seleccionar sets the index that Actual and getConnexio read. Guardar writes the list back,
' synchronising first when asked, and then resets validity and selection.
Option Strict Off
Option Explicit On
Public Class oConnection



	''' <summary>
	''' Starts as an empty string, so getOldNom returns "" rather than Nothing until Add is given a
	''' non-empty old name.
	''' </summary>
	Private sOldName As String = ""
	Private sName As String
	Private sHost As String
	Private iPort As Integer
	Private sFTPUser As String
	Private sFTPPass As String
	Private iFTPPort As Integer
	Private sFTPRoot As String

	Private sFTPtransferSystem As String
	Private sCodePlotter As String
	Private sQueuePath As String
	Private iTimerQueue As Integer
	Private bMultiplotter As Boolean
	Private bHPGLseparation As Boolean
	Private bFolderStatus As Boolean
	''' <summary>
	''' Each connection owns its own testers, and Add resets all three whenever the connection's
	''' values are loaded.
	''' </summary>
	Private oTestIncoming As New oFileStability
	Private oTestQueue As New oFileStability
	Private oTestPatternsFolder As New oFolderStability

	Private bPatternRecognition As Boolean
	Private iPatternCompTimer As Integer
	Private iPatternMaxSize As Integer
	Private iPatternMaxDimension As Integer
	Private sPatternFolder As String

	Private sCompositionMode As String
	Private sAutocompositionName As String

	''' <summary>
	''' Loads every setting in one call and returns 0, or 44 if any step throws; an empty lsOldName
	''' keeps the previously stored old name instead of clearing it.
	''' </summary>
	Function Add(ByVal lsName As String, ByVal lsHost As String, ByVal liPort As Integer,
				 ByVal lsFTPUser As String, ByVal lsFTPPass As String, ByVal lsFTPPort As Integer, ByVal lsFTPRoot As String,
				 ByVal lsCodePlotter As String, ByVal lsQueuePath As String, ByVal lsOldName As String,
				 ByVal liTimerQueue As Integer, ByVal lsTransferSystem As String, ByVal lbPatternRecognition As Boolean,
				 ByVal liPatternCompTimer As Integer, ByVal liPatternMaxSize As Integer, ByVal liPatternDimension As Integer,
				 ByVal lsPatternFolder As String, ByVal lsCompositionMode As String, ByVal lsAutocompositionName As String,
				 ByVal lbHPGLseparation As Boolean, ByVal lbFolderStatus As Boolean) As Integer
		Try
			sName = lsName
			If lsOldName <> "" Then sOldName = lsOldName
			sHost = lsHost
			iPort = liPort
			sFTPUser = lsFTPUser
			sFTPPass = lsFTPPass
			iFTPPort = lsFTPPort
			sFTPRoot = lsFTPRoot

			sFTPtransferSystem = lsTransferSystem
			bHPGLseparation = lbHPGLseparation
			bFolderStatus = lbFolderStatus
			sCodePlotter = lsCodePlotter
			sQueuePath = lsQueuePath
			iTimerQueue = liTimerQueue

			bPatternRecognition = lbPatternRecognition

			iPatternCompTimer = liPatternCompTimer
			iPatternMaxSize = liPatternMaxSize
			iPatternMaxDimension = liPatternDimension
			sPatternFolder = lsPatternFolder
			sCompositionMode = lsCompositionMode
			sAutocompositionName = lsAutocompositionName
			oTestIncoming.ResetFile()
			oTestQueue.ResetFile()
			oTestPatternsFolder.ResetFolder()
			Return 0


		Catch ex As Exception
			Add = 44
		End Try
	End Function

	Public Function getOldNom() As String
		Return sOldName
	End Function
	Public Function getNom() As String
		getNom = sName

	End Function
	Public Sub setName(ByVal s As String)
		sName = s

	End Sub

	Public Function getHost() As String
		getHost = sHost
	End Function
	Public Sub setHost(ByVal s As String)
		sHost = s
	End Sub

	Public Function getPort() As Integer
		getPort = iPort
	End Function
	Public Sub setPort(ByVal i As Integer)
		iPort = i
	End Sub

	Function getFTPSystem() As String
		getFTPSystem = sFTPtransferSystem
	End Function
	Sub setFTPSystem(ByVal s As String)
		sFTPtransferSystem = s
	End Sub
	Function getFTPUser() As String
		getFTPUser = sFTPUser
	End Function
	Sub setFTPUser(ByVal s As String)
		sFTPUser = s
	End Sub
	Function getFTPPass() As String
		getFTPPass = sFTPPass
	End Function
	Sub setFTPPass(ByVal s As String)
		sFTPPass = s
	End Sub
	Function getFTPPort() As Integer
		getFTPPort = iFTPPort
	End Function
	Sub setFTPPort(ByVal i As Integer)
		iFTPPort = i
	End Sub
	Function getFTPRoot() As String
		getFTPRoot = sFTPRoot
	End Function
	Sub setFTPRoot(ByVal s As String)
		sFTPRoot = s
	End Sub
	Function getCodePlotter() As String
		getCodePlotter = sCodePlotter
	End Function
	Sub setCodePlotter(ByVal s As String)
		sCodePlotter = s
	End Sub

	Function getMultiplotter() As Boolean
		getMultiplotter = bMultiplotter
	End Function
	Sub setMultiplotter(ByVal b As Boolean)
		bMultiplotter = b
	End Sub
	Function getHPGLseparation() As Boolean
		getHPGLseparation = bHPGLseparation
	End Function
	Sub setHPGLseparation(ByVal b As Boolean)
		bHPGLseparation = b
	End Sub

	Function getFolderStatus() As Boolean
		getFolderStatus = bFolderStatus
	End Function
	Sub setFolderStatus(ByVal b As Boolean)
		bFolderStatus = b
	End Sub

	Function getQueuePath() As String
		getQueuePath = sQueuePath
	End Function
	Sub setQueuePath(ByVal s As String)
		sQueuePath = s
	End Sub
	Function getTimerQueue() As Integer
		getTimerQueue = iTimerQueue
	End Function
	Sub setTimerQueue(ByVal i As Integer)
		iTimerQueue = i
	End Sub

	Function getPatternRecog() As Boolean
		getPatternRecog = bPatternRecognition
	End Function
	Sub setPatternRecog(ByVal val As Boolean)
		bPatternRecognition = val
	End Sub

	Function getPatternTimer() As Integer
		getPatternTimer = iPatternCompTimer
	End Function
	Sub setPatternCompTimer(ByVal val As Integer)
		iPatternCompTimer = val
	End Sub

	Function getPatternMaxSize() As Integer
		getPatternMaxSize = iPatternMaxSize
	End Function
	Sub setPatternMaxSize(ByVal val As Integer)
		iPatternMaxSize = val
	End Sub
	Function getPatternMaxDimension() As Integer
		getPatternMaxDimension = iPatternMaxDimension
	End Function
	Sub setPatternMaxDimension(ByVal val As Integer)
		iPatternMaxDimension = val
	End Sub
	Function getPatternFolder() As String
		getPatternFolder = sPatternFolder
	End Function
	Sub setPatternFolder(ByVal val As String)
		sPatternFolder = val
	End Sub

	Function getCompMode() As String
		getCompMode = sCompositionMode
	End Function
	Sub setCompMode(ByVal val As String)
		sCompositionMode = val
	End Sub
	Function getAutocomposeName() As String
		getAutocomposeName = sAutocompositionName
	End Function
	Sub setAutocomposeName(ByVal val As String)
		sAutocompositionName = val
	End Sub
	Function getIncomingTest() As oFileStability
		Return oTestIncoming
	End Function
	Function getQueueTest() As oFileStability
		Return oTestQueue
	End Function
	Function getFolderTest() As oFolderStability
		Return oTestPatternsFolder
	End Function
End Class
Public Class oConnections

	''' <summary>
	''' Slots 0 to 10; entries occupy 0 to iQuants - 1 with no gaps, which Delete keeps by shifting
	''' later entries down.
	''' </summary>
	Private conn(10) As oConnection

	Private iSel As Integer
	Private iQuants As Integer
	''' <summary>
	''' While this is False, getConnexio returns Nothing; Init clears it when it falls back to the
	''' default entry, and Guardar sets it again.
	''' </summary>
	Private bValid As Boolean = True
	''' <summary>
	''' Returns 0 both when the config read succeeds and when the default entry is used; callers
	''' tell the two apart through getValid.
	''' </summary>
	Function Init() As Integer
		iQuants = 0

		Init = NEWreadServers(Me, sDataPath + CONF + CONFIGXML)
		If Init <> 0 Then

			' Built-in fallback entry, whose queue and pattern folders sit under sDataPath +
			' INCOMING in a subfolder named like the entry.
			Dim l As New oConnection
			l.setName("UWP-DEFAULT")
			l.setPort(9999)
			l.setHost("127.0.0.1")
			l.setCodePlotter("11111")
			l.setMultiplotter(False)
			l.setFTPUser("user")
			l.setFTPPass("user")
			l.setFTPPort(CInt("21"))
			l.setFTPRoot("\")
			l.setQueuePath(sDataPath + INCOMING + "\UWP-DEFAULT")
			l.setTimerQueue(1500)
			l.setFTPSystem("SIMPLE_TRANSFER")
			l.setHPGLseparation(CBool("FALSE"))
			l.setFolderStatus(CBool("false"))
			l.setPatternRecog(CBool("false"))

			l.setPatternMaxDimension(CInt("500"))
			l.setPatternMaxSize(CInt("10000"))
			l.setPatternCompTimer(CInt("1000"))
			l.setPatternFolder(sDataPath + INCOMING + "\UWP-DEFAULT" + PATTERNFOLDER)
			l.setCompMode("MANUAL")
			l.setAutocomposeName("Automatic composition")
			Add(l)
			bValid = False
			' The count is forced to one here, whatever Add returned.
			iQuants = 1
			Init = 0
		End If



	End Function
	Public Function Quants() As Integer
		Quants = iQuants
	End Function
	Public Function getSeleccionat() As Long
		getSeleccionat = iSel
	End Function
	Public Function getConnexio() As oConnection
		' Returns the selected entry only while the list is valid, so code asking for the built-in
		' default gets Nothing until Guardar or setValid(True) runs.
		getConnexio = If(bValid, conn(iSel), Nothing)
	End Function

	''' <summary>
	''' Stores a copy made through oConnection.Add, not c itself, at the next free slot. On success
	''' it returns the new index: with two entries, the copy goes to slot 2 and 2 is returned.
	''' Otherwise it returns the copy's error code and leaves the count unchanged.
	''' </summary>
	Public Function Add(ByVal c As oConnection) As Integer
		conn(iQuants) = New oConnection
		Add = conn(iQuants).Add(c.getNom(), c.getHost(), c.getPort(), c.getFTPUser(),
								c.getFTPPass(), c.getFTPPort(), c.getFTPRoot(),
								c.getCodePlotter(), c.getQueuePath(), c.getOldNom(),
								c.getTimerQueue(), c.getFTPSystem(), c.getPatternRecog(),
								c.getPatternTimer(), c.getPatternMaxSize(), c.getPatternMaxDimension(),
								c.getPatternFolder(), c.getCompMode(), c.getAutocomposeName(), c.getHPGLseparation(),
								c.getFolderStatus())
		If Add = 0 Then
			iQuants = iQuants + 1
			Add = iQuants - 1
		End If
	End Function

	Public Function GetThisConnection(ByVal i As Integer) As oConnection
		GetThisConnection = conn(i)
	End Function
	''' <summary>
	''' Compares names case-insensitively by upper-casing both sides; if nothing matches, or any
	''' step in the loop throws, it returns the first entry.
	''' </summary>
	Public Function GetConnectionByName(ByVal name As String) As oConnection
		Try
			Dim i As Integer
			For i = 0 To iQuants
				If String.Compare(conn(i).getNom().ToUpper(), name.ToUpper()) = 0 Then Return conn(i)
			Next
		Catch ex As Exception

		End Try
		GetConnectionByName = conn(0)
	End Function
	Public Function Actual() As oConnection
		Actual = conn(iSel)
	End Function

	''' <summary>
	''' Returns 0 on success and 199 for an index outside 0 to iQuants - 1. It returns 38 when fewer
	''' than two entries exist, so the last connection cannot be removed, and also when anything
	''' throws.
	''' </summary>
	Public Function Delete(ByVal n As Integer) As Integer
		Try
			Delete = 0
			If n < 0 Or n >= iQuants Then
				Delete = 199
				Exit Function
			End If
			If iQuants < 2 Then Delete = 38 : Exit Function

			Dim i As Integer
			' Example with three entries and n = 0: slot 0 takes slot 1, slot 1 takes slot 2, and
			' the loop leaves i at 3, so slot 2 is cleared and the count drops to 2. Deleting the
			' last entry skips the loop, with i also ending at iQuants.
			For i = n + 1 To iQuants - 1
				conn(i - 1) = conn(i)
			Next i
			conn(i - 1) = Nothing
			iQuants = iQuants - 1
		Catch ex As Exception
			Delete = 38
		End Try
	End Function
	''' <summary>
	''' Stores the index as given and always returns 0; Guardar later resets it to 0.
	''' </summary>
	Public Function Seleccionar(ByVal n As Integer) As Long
		iSel = n
		Seleccionar = 0
	End Function
	''' <summary>
	''' Puts the given object itself into an occupied slot (0 to iQuants - 1), unlike Add, which
	''' copies; any other position returns -1, and the count never changes.
	''' </summary>
	Public Function Substituir(ByVal c As oConnection, ByVal pos As Integer) As Long
		If pos < 0 Or pos >= iQuants Then Substituir = -1 : Exit Function
		conn(pos) = Nothing
		conn(pos) = c
		Substituir = 0
	End Function
	''' <summary>
	''' Swaps the selected entry with slot 0, so the selection becomes the first entry.
	''' </summary>
	Private Function Organitzar() As Long
		Dim d As oConnection
		d = conn(iSel)
		conn(iSel) = conn(0)
		conn(0) = d
		d = Nothing
		Organitzar = 0
	End Function
	''' <summary>
	''' Only the argument "modify", in any letter case, runs sndFile2Print.Sincronitzar before
	''' saving. A save error wins over a sync error: save 0 with sync 5 returns 5, and save 3 with
	''' sync 5 returns 3.
	''' </summary>
	Public Function Guardar(ByVal AddOrDeleteOrModify As String) As Integer
		Dim iSync As Integer = 0
		If String.Compare(AddOrDeleteOrModify.ToUpper(), "modify".ToUpper()) = 0 Then iSync = sndFile2Print.Sincronitzar()
		Guardar = NEWsaveServers(Me, sDataPath + CONF + CONFIGXML)
		If Guardar = 0 And iSync <> 0 Then Guardar = iSync
		' After any save attempt, even a failed one, the list counts as valid again and the
		' selection returns to the first entry.
		bValid = True
		iSel = 0

	End Function
	Public Function getValid() As Boolean
		getValid = bValid

	End Function
	Public Sub setValid(ByVal b As Boolean)
		bValid = b
	End Sub

End Class
