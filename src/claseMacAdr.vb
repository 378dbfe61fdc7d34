Namespace NormeZa
''' <summary>
''' The PC's licence codes: one per network adapter with a MAC address (its last six hex digits), in
''' modLicMacAdr(1..10).
''' </summary>
Public Class claseMacAdr
    Public Sub Licencia_MacAdr()
        Dim intI As Integer = 0
        Dim strMac As String
        For Each nic As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            strMac = nic.GetPhysicalAddress().ToString()
            If strMac.Length >= 6 AndAlso strMac <> StrDup(strMac.Length, "0") AndAlso intI < 10 Then
                intI += 1
                modLicMacAdr(intI) = Right(strMac, 6)
            End If
        Next
    End Sub
End Class

''' <summary>The same codes on Windows Vista and later.</summary>
Public Class claseMacAdrVista
    Inherits claseMacAdr

    Public Sub Licencia_MacAdrVista()
        Licencia_MacAdr()
    End Sub
End Class

''' <summary>This PC's licence (mLicPc): the code of its first network adapter.</summary>
Public Class claseLeerLicMacAdr
    Public Sub Leer_LicenciaMac()
        Call New claseMacAdr().Licencia_MacAdr()
        mLicPc = modLicMacAdr(1) & ""
    End Sub
End Class
End Namespace
