''' <summary>
''' Owner types of the DependencyProperties UserControl1 hangs on each wire: its model name, the
''' start and end coordinates and the radius.
''' </summary>
Public Class Koordinaten
    Public Class NameModel
    End Class
    Public Class xstart
    End Class
    Public Class ystart
    End Class
    Public Class zstart
    End Class
    Public Class xende
    End Class
    Public Class yende
    End Class
    Public Class zende
    End Class
    Public Class radius
    End Class
End Class
