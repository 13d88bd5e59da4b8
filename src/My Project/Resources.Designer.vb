Namespace My.Resources

    'Strongly typed access to the project's resources (My Project/Resources.resx).
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SAFE.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property SAFELogoGreen16x16() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("SAFELogoGreen16x16"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
