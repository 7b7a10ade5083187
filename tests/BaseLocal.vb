<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A new local database from the shipped schema, with Helpers.AppContext filled as the host does.</summary>
Public Module BaseLocal

    ''' <summary>
    ''' Each call points the shared AppContext at a new temporary database file, so tests never
    ''' share rows; the schema runs before sentencias so their inserts find its tables.
    ''' </summary>
    Public Sub Nueva(ByVal ParamArray sentencias() As String)
        Dim archivo As String = IO.Path.GetTempFileName()
        Helpers.AppContext.ConnectionString = "Data Source=" & archivo
        Helpers.AppContext.Conexion = New SqliteConnection(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.Conexion.Open()
        ' Esquema.sql is read from the current folder, not from the assembly's folder as the
        ' example host reads it.
        Ejecutar(IO.File.ReadAllText("Esquema.sql"))
        For Each sentencia As String In sentencias
            Ejecutar(sentencia)
        Next
        Helpers.AppContext.LocalStore = New Utilidades.ConexionBD(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.cambiarTamañoForm = New PanelTactil.PTactil()
        Helpers.AppContext.Idioma = "ENG"
        Helpers.AppContext.Usuario = "CAJERO"
        ' The lists are shared fields, so clearing them keeps codes and ids from accumulating
        ' across tests.
        Helpers.AppContext.AllowedCodes.Clear()
        Helpers.AppContext.AllowedIds.Clear()
        Helpers.ClsGlobalModulos.txtCodigoCliente = "1"
        Helpers.ClsGlobalModulos.conf_TipoPresentacion = 0
    End Sub

    ''' <summary>
    ''' Uses the shared open connection, so Nueva must have run first.
    ''' </summary>
    Public Sub Ejecutar(ByVal sql As String)
        Using comando As New SqliteCommand(sql, Helpers.AppContext.Conexion)
            comando.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The first column of each row of sql, joined with commas.</summary>
    Public Function Leer(ByVal sql As String) As String
        Dim valores As New List(Of String)
        Using comando As New SqliteCommand(sql, Helpers.AppContext.Conexion), lector As IDataReader = comando.ExecuteReader()
            While lector.Read()
                valores.Add(lector(0).ToString())
            End While
        End Using
        ' No rows give an empty string; rows 3 and 5 give "3,5".
        Return String.Join(",", valores)
    End Function

    ''' <summary>Runs the message loop until hecho holds, for five seconds at most.</summary>
    Public Sub Esperar(ByVal hecho As Func(Of Boolean))
        Dim limite As Date = Date.Now.AddSeconds(5)
        ' Returns quietly when the limit passes, so callers must check the condition again
        ' afterwards.
        While Not hecho() AndAlso Date.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Runs accion, answering with respuesta the message box that it opens.</summary>
    Public Sub Responder(ByVal respuesta As DialogResult, ByVal accion As Action)
        ' Ticks run inside the dialog's own message loop while accion waits on it, closing a form
        ' whose type is named MessageBoxForm with respuesta; if none opens, ticking continues
        ' until accion returns.
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   For Each abierta As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If abierta.GetType().Name = "MessageBoxForm" Then abierta.DialogResult = respuesta : reloj.Stop()
                                   Next
                               End Sub
        reloj.Start()
        accion()
        reloj.Dispose()
    End Sub

End Module
