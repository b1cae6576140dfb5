' Holds up to six extension formats in a fixed array with a count, plus the oMagnitudes list
' created once the formats load. Init reads them from the data-path config, falling back to the
' application path when that read fails, and builds oMagnitudes only on success.
Option Explicit On 
Option Strict Off

Public Class oExtensions
	Private v(5) As oExtFormat
	Private iQuants As Integer
	Private oMag As oMagnitudes

	Function Init() As Integer
		Init = 0

		Try

			If System.IO.File.Exists(sDataPath + CONF + CONFIGXML) Then
				Init = NEWreadExtensions(Me, sDataPath + CONF + CONFIGXML)
				If Init <> 0 Then Init = NEWreadExtensions(Me, sAppPath + CONF + CONFIGXML)
			Else
				Init = NEWreadExtensions(Me, sAppPath + CONF + CONFIGXML)
			End If
		Catch ex As Exception
		End Try
		If Init = 0 Then oMag = New oMagnitudes
		If Init = 0 Then Init = oMag.Init()
	End Function
	Sub Clear()
		Dim i As Integer
		For i = 0 To iQuants - 1
			v(i) = Nothing
		Next
		iQuants = 0
	End Sub
	Function getMagnituds() As oMagnitudes
		getMagnituds = oMag
	End Function
	''' <summary>
	''' Stores a fresh copy of f at iPos and raises the count whenever the copy's Init returns 0,
	''' which it always does.
	''' </summary>
	Public Function afegir(ByVal iPos As Integer, f As oExtFormat) As Integer
		afegir = 0
		v(iPos) = New oExtFormat
		afegir = v(iPos).Init(f.getNom(), f.getPoss(), f.getUnitat(), f.getMagnitud())
		If afegir = 0 Then iQuants = iQuants + 1
	End Function

	Public Function Modifica(ByVal iPos As Integer, f As oExtFormat) As Long
		Modifica = v(iPos).Init(f.getNom(), f.getPoss(), f.getUnitat(), f.getMagnitud())
	End Function

	Function Consulta(ByVal Index As Integer) As oExtFormat
		If Index < iQuants Then
			Consulta = v(Index)
		Else
			Consulta = Nothing
		End If
	End Function
	Public Function Quants() As Long
		Quants = iQuants
	End Function
	''' <summary>
	''' Writes the unit and magnitude of entry iType through the ByRef arguments; if that throws,
	''' they keep their old values, and the result is always 0.
	''' </summary>
	Public Function UnitatMagnitud(ByVal iType As Integer, ByRef iUnitat As Integer, ByRef iMagnidud As Integer) As Long
		Try
			iUnitat = v(iType).getUnitat()
			iMagnidud = v(iType).getMagnitud()
		Catch ex As Exception

		End Try

		UnitatMagnitud = 0
	End Function
	Public Function Guardar() As Integer
		Guardar = NEWsaveExtensions(Me, sDataPath + CONF + CONFIGXML)
	End Function
End Class
