Imports Solvonex.Communications

Module CommPorts

    '------------------------------------------------------------------------------------
    'Name       : COMAvailable
    'Purpose    : Checks that a serial COM port is present
    'Remarks    : The port is the one Rs232.Open opens for this number.
    'Inputs     : intComPort - COM port number
    'Outputs    : True when the port is present
    '------------------------------------------------------------------------------------
    Public Function COMAvailable(ByVal intComPort As Short) As Boolean
        Return Rs232.PortExists(intComPort)
    End Function

End Module
