Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("NORTERIA.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Blank placeholder shown in the main window's state column until a state is known.
        ''' </summary>
        Friend ReadOnly Property indv_na() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("indv_na"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
