''' <summary>
''' Form whose TextBox1 other modules append run messages to as a text log.
''' </summary>
Public Class Form_Protokol

End Class
