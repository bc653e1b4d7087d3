''' <summary>
''' The port list, shown when the port cannot be opened: Get_PortName enables the buttons of the
''' ports that exist.
''' </summary>
Public Class Form3
End Class
