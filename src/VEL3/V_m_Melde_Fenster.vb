''' <summary>
''' Declares the public class with an empty body, so it has no members or behaviour.
''' </summary>
Public Class V_m_Melde_Fenster

End Class
