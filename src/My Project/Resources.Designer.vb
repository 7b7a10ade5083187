Namespace My.Resources

    ''' <summary>The project's own string resources (Resources.resx).</summary>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Promociones.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _frmAltaVales() As String
            Get
                Return ResourceManager.GetString("_frmAltaVales")
            End Get
        End Property
    End Module

End Namespace
