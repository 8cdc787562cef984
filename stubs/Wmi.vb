''' <summary>
''' Stand-in for WMI off Windows. Form1.SetPortList asks GetObject("winmgmts:...") for the serial
''' ports, and Visual Basic's GetObject needs COM, which Mono lacks. This module, in the root
''' namespace, is found before Microsoft.VisualBasic's GetObject. Its ExecQuery lists the serial
''' ports present: under Mono, SerialPort opens a PortName as a path, so port COMn is a device or
''' link named COMn in the working directory.
''' </summary>
Public Module Wmi

    Public Function GetObject(pathName As String) As Object
        If pathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then
            Return New WmiServices()
        End If
        Return Interaction.GetObject(pathName)
    End Function

    Public Class WmiServices

        ''' <summary>
        ''' Answers the program's one query, the PnP entities named like "(COMn)".
        ''' </summary>
        Public Function ExecQuery(query As String) As Object
            Return From path In IO.Directory.GetFileSystemEntries(IO.Directory.GetCurrentDirectory(), "COM*")
                   Let port = IO.Path.GetFileName(path)
                   Where Text.RegularExpressions.Regex.IsMatch(port, "^COM[0-9]+$")
                   Select New WmiPnpEntity With {.Name = "Serial Port (" & port & ")"}
        End Function

    End Class

    Public Class WmiPnpEntity
        Public Property Name As String
    End Class

End Module
