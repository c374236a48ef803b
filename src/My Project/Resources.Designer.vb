Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up the pictures of My Project/Resources.resx.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Stickbridge2.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property awekas_logo_neu() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("awekas_logo_neu"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property errorico() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("errorico"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property okico() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("okico"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
