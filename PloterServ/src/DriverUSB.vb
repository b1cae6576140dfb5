''' <summary>
''' Comprovació del driver USB del plotter (RENNEREN/DFU), que Update instal·la amb DPinst. Windows
''' registra la interfície de dispositiu del driver a DeviceClasses quan l'instal·la.
''' </summary>
Module DriverUSB
    Private Const sDeviceInterface As String = "{42CA71EC-CE1C-44c2-82DE-87D8D8FF6C1E}"

    ''' <returns>0: driver instal·lat; 73: no consta la interfície del driver</returns>
    Public Function driverInstalled() As Integer
        Try
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\DeviceClasses\" & sDeviceInterface, False)
                If k IsNot Nothing Then Return NOERROR
            End Using
        Catch ex As Exception
        End Try
        Return 73
    End Function
End Module
