''' <summary>
''' Shows the FRM0200 dialog for one raster file, passing it a single oInfoUp built from getDefPars
''' with a fixed range and divisor; an empty name only shows a message.
''' </summary>
Public Module sndRENNERENFile
	
	
	Public Function sndRENNEREN(ByVal sFileName As String) As Integer
	Dim oInfo As oInfoUp = New oInfoUp
	Dim oiGEn As FRM0200 = New FRM0200
	Dim oL As List(Of oInfoUp) = New List(Of oInfoUp)
	
	If sFileName = "" Then
		MsgBox("No files", MsgBoxStyle.Information, "")
	Else
		oInfo.Init(getDefPars)
	oInfo.setUnitat(0)
	oInfo.setDivisor(40)
	oInfo.setMinX(0)
	oInfo.setMaxX(100)
	oInfo.setDataTypeRaster()
	oInfo.setName(Path2FileName(sFileName))
	oInfo.setLocalPath(sFileName)
	oL.Add(oInfo)
	oiGEn.setPars(oL)
	oiGEn.ShowDialog()
	End If
	' Runs on both branches, including when the dialog was never shown.
	oiGEn.Dispose()
	
	End Function
	
End Module
