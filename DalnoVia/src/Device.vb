''' <summary>
''' Named-device contract; AudioDevice inherits it, so audio devices expose Name.
''' </summary>
Public Interface Device
    Property Name As String
End Interface
