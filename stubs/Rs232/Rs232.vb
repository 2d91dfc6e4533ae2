' Stand-in for the Rs232 class: opens and closes "COM" & port through System.IO.Ports.SerialPort (Mono opens that name relative to the working directory).
Imports System.IO.Ports

Public Class Rs232

    Public Enum DataParity
        Parity_None = 0
    End Enum

    Public Enum DataStopBit
        StopBit_1 = 1
    End Enum

    Private m_Port As SerialPort

    ''' <summary>Throws where the port is absent or busy.</summary>
    Public Sub Open(ByVal port As Integer, ByVal baudRate As Integer, ByVal dataBits As Integer, ByVal parity As DataParity, ByVal stopBit As DataStopBit, ByVal bufferSize As Integer)
        m_Port = New SerialPort("COM" & port, baudRate, CType(parity, Parity), dataBits, CType(stopBit, StopBits))
        m_Port.ReadBufferSize = bufferSize
        m_Port.WriteBufferSize = bufferSize
        m_Port.Open()
    End Sub

    Public Sub Close()
        m_Port.Close()
    End Sub

End Class
