''' <summary>
''' Declares an empty public class with no members, fields or logic of its own.
''' </summary>
Public Class Software_Stand

End Class
