Partial Public Class frm_ProdConDescuento

    Friend Enum TiposPromocion
        descuentos = 0
        regalos = 1
        vales = 2
        Productos = 3
        Combinados = 6
    End Enum

    Private permEliminarPrDe, permModificarPrDe, permEliminarPrRe, permEliminarPrVa, permEliminarPrPd, permEliminarPrCo As Boolean
    ''' <summary>The grid of the current type.</summary>
    Private gridTipo As DataGridView

    ''' <summary>Reads the user's permissions and shows the grid of the current type.</summary>
    Private Sub ConfigurarSegunTipo()
        permEliminarPrDe = Helpers.AppContext.AllowedCodes.Contains("Eliminar Promociones de Descuento")
        permModificarPrDe = Helpers.AppContext.AllowedCodes.Contains("Modificar Promociones de Descuento")
        permEliminarPrRe = Helpers.AppContext.AllowedCodes.Contains("Eliminar Promociones de Regalo")
        permEliminarPrVa = Helpers.AppContext.AllowedCodes.Contains("Eliminar Vales")
        permEliminarPrPd = Helpers.AppContext.AllowedCodes.Contains("Eliminar Promociones de Productos")
        permEliminarPrCo = Helpers.AppContext.AllowedCodes.Contains("Eliminar Promociones Combinadas")
        gridTipo = MostrarGridDelTipo(_tipoPromocion, gridPromosDescuentos, gridPromosRegalos, gridVales)
    End Sub

    ''' <summary>
    ''' Shows the grid of tipo and hides the others: descuentos, Productos and Combinados share the
    ''' discount grid. Returns the grid shown.
    ''' </summary>
    Friend Shared Function MostrarGridDelTipo(ByVal tipo As Integer, ByVal descuentos As DataGridView, ByVal regalos As DataGridView, ByVal vales As DataGridView) As DataGridView
        Dim grid As DataGridView = descuentos
        If tipo = TiposPromocion.regalos Then grid = regalos
        If tipo = TiposPromocion.vales Then grid = vales
        descuentos.Visible = grid Is descuentos
        regalos.Visible = grid Is regalos
        vales.Visible = grid Is vales
        Return grid
    End Function

    ''' <summary>
    ''' Loads the current customer's lines of the current type after those the grid shows; -1 in
    ''' _cargados or _totalLineas reloads from the start. Both then hold the lines loaded, and the
    ''' timer checks the load.
    ''' </summary>
    Private Sub CargarGrids()
        If _cargados = -1 OrElse _totalLineas = -1 Then gridTipo.Rows.Clear()
        CargarLineas(gridTipo, _tipoPromocion)
        _cargados = gridTipo.Rows.Count
        _totalLineas = _cargados
        tmrIdiomas.Start()
    End Sub

    ''' <summary>Adds to grid the current customer's lines of type tipo after those it shows.</summary>
    Friend Shared Sub CargarLineas(ByVal grid As DataGridView, ByVal tipo As Integer)
        Dim lineas As DataTable = Helpers.AppContext.LocalStore.Select_BD_Local("SELECT * FROM " & Helpers.ClsGlobalModulos.gc_Tabla_LineasAlbaran & " WHERE txtCodigoCliente = @p0 AND tipoPromocion = @p1 LIMIT -1 OFFSET @p2", CLng(Helpers.ClsGlobalModulos.txtCodigoCliente), tipo, grid.Rows.Count)
        For Each linea As DataRow In lineas.Rows
            Dim fila As DataGridViewRow = grid.Rows(grid.Rows.Add())
            For Each columna As DataGridViewColumn In grid.Columns
                If columna.DataPropertyName <> "" Then fila.Cells(columna.Index).Value = linea(columna.DataPropertyName)
            Next
        Next
    End Sub

    ''' <summary>
    ''' After each tick: CargarGrids has loaded the list whole before starting the timer, so the
    ''' load is complete; stops the timer, says how many were loaded and applies the permissions.
    ''' </summary>
    Private Sub comprobarCargaCompleta()
        tmrIdiomas.Stop()
        lblCargados.Text = _cargados & " cargados"
        ApplyStateVisibility(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Keeps the modify panel centred in frHijo.</summary>
    Private Sub frm_ProdConDescuento_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        frModificar.Left = frHijo.Width / 2 - frModificar.Width / 2
    End Sub

End Class
