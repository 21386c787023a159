Partial Class Container_3D_Eingabefenster
    Inherits System.Windows.Forms.Form

End Class
