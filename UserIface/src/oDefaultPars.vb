' Holds the job-parameter defaults and ranges. Priority, scale, ink thickness/saving, speed,
' copies and separation each keep minimum, default and maximum in slots 0, 1 and 2 of a small
' array, while rotation and the on/off options are single values. Init loads them through
' readDefaults, preferring the config XML in the data path and falling back to the one in the
' application path, and then builds and initialises the oExtensions list. Guardar writes them back
' only to the data path, so later loads pick up the saved copy.
Option Explicit On
Option Strict Off

Public Class oDefaultPars

	' inits
	Private initPrio(3) As Integer
	''' <summary>
	''' As with initPrio, index 0 holds the minimum, 1 the default and 2 the maximum.
	''' </summary>
	Private initEscala(3) As Integer
	Private initGruixEstalvi(3) As Integer
	Private initVelo(3) As Integer
	Private initCopy(3) As Integer
	Private initRotate As Integer
	''' <summary>
	''' initSplit, initNotch, initDirect, initAutoRotate, initSaveInk and initInkBalance store -1
	''' for False and 1 for True; their getters treat any other value, including the initial 0, as
	''' True.
	''' </summary>
	Private initSplit As Integer
	Private initNotch As Integer
	Private initDirect As Integer
	Private initSeparate(3) As Integer
	Private initAutoRotate As Integer
	Private initSaveInk As Integer
	Private initInkBalance As Integer
	Private oExtensions As UserIface.oExtensions

	''' <summary>
	''' Returns 0 on success. A failed read from the data path triggers a second read from the
	''' application path, and an exception gives -1. oExtensions is created and initialised only
	''' after a successful read, and its result becomes the return value.
	''' </summary>
	Public Function Init() As Integer
		Dim iRes As Integer
		Init = 0

		Try

			If System.IO.File.Exists(sDataPath + CONF + CONFIGXML) Then
				iRes = readDefaults(Me, sDataPath + CONF + CONFIGXML)
				If iRes <> 0 Then iRes = readDefaults(Me, sAppPath + CONF + CONFIGXML)
			Else
				iRes = readDefaults(Me, sAppPath + CONF + CONFIGXML)
			End If
		Catch ex As Exception
			iRes = -1
		End Try
		If iRes = 0 Then oExtensions = New oExtensions
		If iRes = 0 Then iRes = oExtensions.Init()
		Init = iRes
	End Function

	Function getMinPrio() As Integer
		Return initPrio(0)
	End Function
	Function getDefPrio() As Integer
		Return initPrio(1)
	End Function
	Function getMaxPrio() As Integer
		Return initPrio(2)
	End Function
	Sub setMinPrio(ByVal val As Integer)
		initPrio(0) = val
	End Sub
	Sub setDefPrio(ByVal val As Integer)
		initPrio(1) = val
	End Sub
	Sub setMaxPrio(ByVal val As Integer)
		initPrio(2) = val
	End Sub
	Function getMinEscala() As Integer
		Dim iRes As Integer
		iRes = initEscala(0)
		Return iRes
	End Function
	Function getDefEscala() As Integer
		Dim iRes As Integer
		iRes = initEscala(1)
		Return iRes
	End Function
	Function getMaxEscala() As Integer
		Dim iRes As Integer
		iRes = initEscala(2)
		Return iRes
	End Function
	Sub setMinEscala(ByVal val As Integer)
		initEscala(0) = val
	End Sub
	Sub setDefEscala(ByVal val As Integer)
		initEscala(1) = val
	End Sub
	Sub setMaxEscala(ByVal val As Integer)
		initEscala(2) = val
	End Sub

	' Get/Set	Grossor/Estalvi de Tinta
	Function getMinGruixEstalvi() As Integer
		Dim iRes As Integer
		iRes = initGruixEstalvi(0)
		Return iRes
	End Function

	Function getDefGruixEstalvi() As Integer
		Dim iRes As Integer
		iRes = initGruixEstalvi(1)
		Return iRes
	End Function

	Function getMaxGruixEstalvi() As Integer
		Dim iRes As Integer
		iRes = initGruixEstalvi(2)
		Return iRes
	End Function

	Sub setMinGruixEstalvi(ByVal val As Integer)
		initGruixEstalvi(0) = val
	End Sub

	Sub setDefGruixEstalvi(ByVal val As Integer)
		initGruixEstalvi(1) = val
	End Sub

	Sub setMaxGruixEstalvi(ByVal val As Integer)
		initGruixEstalvi(2) = val
	End Sub

	' Get/Set	Separation
	Function getMinSeparation() As Integer
		Dim iRes As Integer
		iRes = initSeparate(0)
		Return iRes
	End Function

	Function getDefSeparation() As Integer
		Dim iRes As Integer
		iRes = initSeparate(1)
		Return iRes
	End Function

	Function getMaxSeparation() As Integer
		Dim iRes As Integer
		iRes = initSeparate(2)
		Return iRes
	End Function

	Sub setMinSeparation(ByVal val As Integer)
		initSeparate(0) = val
	End Sub

	Sub setDefSeparation(ByVal val As Integer)
		initSeparate(1) = val
	End Sub

	Sub setMaxSeparation(ByVal val As Integer)
		initSeparate(2) = val
	End Sub

	' Get/Set	Rotate
	Sub setRotate(ByVal val As Integer)
		initRotate = val
	End Sub

	Function getRotate() As Integer
		Return initRotate
	End Function

	Sub setAutoRotate(ByVal val As Boolean)
		If Not val Then
			initAutoRotate = -1
		ElseIf val Then
			initAutoRotate = 1
		Else
			initAutoRotate = 0
		End If
	End Sub

	''' <summary>
	''' Returns 0 or -1, which Option Strict Off converts to False and True, so a field that was
	''' never set reads as True.
	''' </summary>
	Function getAutoRotate() As Boolean

		If initAutoRotate = -1 Then
			Return 0
		Else
			Return -1
		End If
	End Function

	Function getMinVelo() As Integer
		Dim iRes As Integer
		iRes = initVelo(0)
		Return iRes
	End Function
	Function getDefVelo() As Integer
		Dim iRes As Integer
		iRes = initVelo(1)
		Return iRes
	End Function
	Function getMaxVelo() As Integer
		Dim iRes As Integer
		iRes = initVelo(2)
		Return iRes
	End Function
	Sub setMinVelo(ByVal val As Integer)
		initVelo(0) = val
	End Sub
	Sub setDefVelo(ByVal val As Integer)
		initVelo(1) = val
	End Sub
	Sub setMaxVelo(ByVal val As Integer)
		initVelo(2) = val
	End Sub
	Function getMinCopy() As Integer
		Dim iRes As Integer
		iRes = initCopy(0)
		Return iRes
	End Function
	Function getDefCopy() As Integer
		Dim iRes As Integer
		iRes = initCopy(1)
		Return iRes
	End Function
	Function getMaxCopy() As Integer
		Dim iRes As Integer
		iRes = initCopy(2)
		Return iRes
	End Function
	Sub setMinCopy(ByVal val As Integer)
		initCopy(0) = val
	End Sub
	Sub setDefCopy(ByVal val As Integer)
		initCopy(1) = val
	End Sub
	Sub setMaxCopy(ByVal val As Integer)
		initCopy(2) = val
	End Sub
	Sub setPiquets(ByVal val As Boolean)
		If Not val Then
			initNotch = -1
		ElseIf val Then
			initNotch = 1
		Else
			initNotch = 0
		End If
	End Sub

	Function getPiquets() As Boolean
		If initNotch = -1 Then
			Return 0
		Else
			Return -1
		End If
	End Function
	Sub setSplit(ByVal val As Boolean)
		If Not val Then
			initSplit = -1
		ElseIf val Then
			initSplit = 1
		Else
			initSplit = 0
		End If
	End Sub
	Function getInkBalance() As Boolean
		If initInkBalance = -1 Then
			Return 0
		Else
			Return -1
		End If
	End Function
	Sub setInkBalance(ByVal val As Boolean)
		If Not val Then
			initInkBalance = -1
		ElseIf val Then
			initInkBalance = 1
		Else
			initInkBalance = 0
		End If
	End Sub
	Function getSaveInk() As Boolean
		If initSaveInk = -1 Then
			Return 0
		Else
			Return -1
		End If
	End Function
	Sub setSaveInk(ByVal val As Boolean)
		If Not val Then
			initSaveInk = -1
		ElseIf val Then
			initSaveInk = 1
		Else
			initSaveInk = 0
		End If
	End Sub
	Function getSplit() As Boolean
		If initSplit = -1 Then
			Return 0
		Else
			Return -1
		End If
	End Function
	Sub setDirect(ByVal val As Boolean)
		If Not val Then
			initDirect = -1
		ElseIf val Then
			initDirect = 1
		Else
			initDirect = 0
		End If
	End Sub
	Function getDirect() As Boolean
		If initDirect = -1 Then
			Return 0
		Else
			Return -1
		End If
	End Function
	''' <summary>
	''' oExtensions stays Nothing unless Init succeeded, and this method and the next two rely on
	''' it.
	''' </summary>
	Function getExtensions() As oExtensions
		getExtensions = oExtensions
	End Function
	Function getExtensionsMagnituds() As oMagnitudes
		getExtensionsMagnituds = oExtensions.getMagnituds()
	End Function
	''' <summary>
	''' Returns the status of oExtensions.UnitatMagnitud for the given type, which is 0.
	''' </summary>
	Function getExtensionsParsDefault(ByVal iType As Integer, ByVal iUnitat As Integer, ByVal iMagnidud As Integer) As Long
		Dim lRes As Long
		lRes = oExtensions.UnitatMagnitud(iType, iUnitat, iMagnidud)
		getExtensionsParsDefault = lRes
	End Function
	''' <summary>
	''' Saves only to the data-path config, never the application-path one, and returns the status
	''' from NEWsaveDefaults.
	''' </summary>
	Function Guardar() As Integer
		Guardar = UserIface.NEWsaveDefaults(Me, sDataPath + CONF + CONFIGXML)
	End Function
End Class
