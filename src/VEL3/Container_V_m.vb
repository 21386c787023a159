''' <summary>
''' Declares the class; this declaration itself adds no members or behaviour.
''' </summary>
Public Class Container_V_m

End Class
