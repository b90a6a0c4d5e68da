Namespace My.Resources

    '''<summary>
    '''  The project's own resources, read from My Project\Resources.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("MIBEDEX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  The initial menu picture.
        '''</summary>
        Friend ReadOnly Property _Pic001SanzenS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Pic001SanzenS"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
