Namespace My.Resources

    '''<summary>
    '''  Stark typisierte Ressourcenklasse zu My Project\Resources.resx (von Hand geschrieben: das SDK erzeugt sie nicht).
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("VEL3.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property spice_Simple() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spice_Simple"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property spice_Pull_up_down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spice_Pull_up_down"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property spice_full_2_waveform() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spice_full_2_waveform"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
