' Stand-in for System.IO.Ports.SerialPort in 006_BrisaTra under Mono (linked into BrisaTra.vbproj): declared in the
' program's root namespace, it is the SerialPort the reader classes (classTruTest, classAllflex, classAprTaskMode)
' take, where System.dll's would open no pseudo-terminal and raise no DataReceived. The port itself is
' stubs/SerialPort/SerialPort.cs. Here a Windows port name finds its device: the value of the same name ("COM3") under
' the program's registry key "Ports", else /dev/ttyS2 for COM3, as Linux numbers the first serial ports.
Public Class SerialPort
    Inherits System.IO.Ports.Pty.PtySerialPort

    Public Shadows Sub Open()
        Dim Device As String = Get_RegistryKey(PortName, "Ports")
        If Device = "" And PortName Like "COM#*" Then Device = "/dev/ttyS" & (Val(Mid(PortName, 4)) - 1)
        If Device <> "" Then PortName = Device
        MyBase.Open()
    End Sub
End Class
