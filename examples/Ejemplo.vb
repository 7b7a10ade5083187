' The host program's part, to try the screens: fills Helpers.AppContext, opens the local database
' promociones.db in the current folder (made from Esquema.sql when it is missing) and opens the
' screen named on the command line:  Ejemplo.exe SCREEN [TYPE TITLE]
Module Ejemplo

    Sub Main(ByVal args() As String)
        Dim nueva As Boolean = Not IO.File.Exists("promociones.db")
        Helpers.AppContext.ConnectionString = "Data Source=promociones.db"
        Helpers.AppContext.Conexion = New Mono.Data.Sqlite.SqliteConnection(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.Conexion.Open()
        If nueva Then
            Using comando As IDbCommand = Helpers.AppContext.Conexion.CreateCommand()
                comando.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Esquema.sql"))
                comando.ExecuteNonQuery()
            End Using
        End If
        Helpers.AppContext.LocalStore = New Utilidades.ConexionBD(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.cambiarTamañoForm = New PanelTactil.PTactil()
        Helpers.AppContext.Idioma = "ENG"
        Helpers.AppContext.Usuario = "CAJERO"
        Helpers.ClsGlobalModulos.txtCodigoCliente = "1"
        Helpers.AppContext.AllowedCodes.AddRange({"Promociones", "Eliminar Promociones de Descuento", "Modificar Promociones de Descuento", "Eliminar Promociones de Regalo", "Eliminar Vales", "Eliminar Promociones de Productos", "Eliminar Promociones Combinadas"})
        Helpers.AppContext.AllowedIds.AddRange({1L, 2L})

        Dim pantalla As Form
        Select Case args(0)
            Case "frm_ProdConDescuento" : pantalla = New Promociones.frm_ProdConDescuento(CInt(args(1)), args(2))
            Case "frm_ServConDescuento" : pantalla = New Promociones.frm_ServConDescuento(CInt(args(1)), args(2))
            Case Else : pantalla = Activator.CreateInstance(GetType(Promociones.frmAltaVale).Assembly.GetType("Promociones." & args(0), True))
        End Select
        Application.Run(pantalla)
    End Sub

End Module
