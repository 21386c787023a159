''' <summary>
''' Only declares the public class; its body holds no members or logic.
''' </summary>
Public Class meine_person

End Class
