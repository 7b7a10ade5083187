Namespace Global.Helpers

    ''' <summary>
    ''' The program's globals. The host program fills them at start; each thing is held once.
    ''' </summary>
    Public Module AppContext
        ''' <summary>The open connection to the local database that colouring and translation take.</summary>
        Public Conexion As IDbConnection
        Public ConnectionString As String
        Public LocalStore As Utilidades.ConexionBD
        Public DetailTable As String
        Public KeyColumn As String
        Public Colorear As Utilidades.Colorear
        Public cambiarTamañoForm As PanelTactil.PTactil
        Public Traductor As Utilidades.Idiomas
        ''' <summary>The current language.</summary>
        Public Idioma As String
        Public Usuario As String
        ''' <summary>The user's granted codes, and the product ids the user may work on.</summary>
        Public AllowedCodes As New List(Of String)
        Public AllowedIds As New List(Of Long)
        Public varConfiguracion As Boolean
        Public tag, Colores, Img, configuracion, IdPantalla, tema, nombreModulo As String

        Public Function IsAllowedId(ByVal id As Long) As Boolean
            Return AllowedIds.Contains(id)
        End Function

        ''' <summary>Places the panel at the right end of its parent.</summary>
        Public Sub ApplyLayout(ByVal panel As Panel)
            panel.Left = panel.Parent.ClientSize.Width - panel.Width
        End Sub
    End Module

    Public Module ClsGlobalModulos
        Public Const gc_Tabla_LineasAlbaran As String = "LineasAlbaran"
        ''' <summary>The presentation setting, and its value that means "not translated".</summary>
        Public conf_TipoPresentacion As Integer
        Public Const gbl_NoSeTraduce As Integer = 1
        ''' <summary>The current customer's code, set by the host.</summary>
        Public txtCodigoCliente As String

        ''' <summary>Reads configuration parameter n from the local database; Nothing when it is missing.</summary>
        Public Function obtenerConfParametro(ByVal n As Integer) As String
            Dim tabla As DataTable = AppContext.LocalStore.Select_BD_Local("SELECT valor FROM Parametros WHERE id = @p0", n)
            If tabla.Rows.Count = 0 Then Return Nothing
            Return tabla.Rows(0)(0).ToString()
        End Function
    End Module

End Namespace
