Partial Public Class frm_ProdConDescuento

    ''' <summary>Column positions in the three lists and in gridSeleccionados' source.</summary>
    Private Const colCodLabel As Integer = 1, colMarcada As Integer = 6, colCodProducto As Integer = 11
    Private Const colRCodProducto As Integer = 0, colRMarcada As Integer = 8
    Private Const colVCodLabel As Integer = 5, colVCodArticulo As Integer = 6, colVCodProducto As Integer = 7, colVMarcada As Integer = 8
    Friend WithEvents ColPromosDescuento_ID As System.Windows.Forms.DataGridViewColumn
    Friend WithEvents ColPromosRegalos_ID As System.Windows.Forms.DataGridViewColumn
    Friend WithEvents ColVales_ID As System.Windows.Forms.DataGridViewColumn

    ''' <summary>Lays out the form; frHijo and fr_botones exist once it ends.</summary>
    Private Sub CargarDimensiones()
        Me._components = New System.ComponentModel.Container()
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me._components)
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.gridPromosDescuentos = New System.Windows.Forms.DataGridView()
        Me.gridPromosRegalos = New System.Windows.Forms.DataGridView()
        Me.gridVales = New System.Windows.Forms.DataGridView()
        Me.lblCargados = New System.Windows.Forms.Label()
        Me.frModificar = New System.Windows.Forms.Panel()
        Me.gridSeleccionados = New System.Windows.Forms.DataGridView()
        Me.txtDescuentoMod = New System.Windows.Forms.TextBox()
        Me.dtpDesdeMod = New System.Windows.Forms.DateTimePicker()
        Me.dtpHastaMod = New System.Windows.Forms.DateTimePicker()
        Me.cmdCancelarMod = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmdModificar = New System.Windows.Forms.Button()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        '
        Me.tmrIdiomas.Interval = 100
        Me.fr_cabecera.Controls.AddRange(New Control() {Me.lblTitulo, Me.Frame4})
        Me.fr_cabecera.Size = New System.Drawing.Size(800, 50)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 15)
        Me.lblTitulo.AutoSize = True
        Me.Frame4.Size = New System.Drawing.Size(120, 50)
        '
        Me.frHijo.Controls.AddRange(New Control() {Me.frModificar, Me.Label12, Me.gridPromosDescuentos, Me.gridPromosRegalos, Me.gridVales, Me.lblCargados})
        Me.frHijo.Location = New System.Drawing.Point(0, 50)
        Me.frHijo.Size = New System.Drawing.Size(800, 490)
        Me.frHijo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.Label12.Location = New System.Drawing.Point(12, 10)
        Me.Label12.AutoSize = True
        Me.Label12.Text = "Marque las promociones"
        For Each grid As DataGridView In New DataGridView() {Me.gridPromosDescuentos, Me.gridPromosRegalos, Me.gridVales}
            grid.Location = New System.Drawing.Point(12, 35)
            grid.Size = New System.Drawing.Size(776, 420)
        Next
        CrearColumnasListas(Me.gridPromosDescuentos, Me.gridPromosRegalos, Me.gridVales)
        Me.ColPromosDescuento_ID = Me.gridPromosDescuentos.Columns("ID")
        Me.ColPromosRegalos_ID = Me.gridPromosRegalos.Columns("ID")
        Me.ColVales_ID = Me.gridVales.Columns("ID")
        Me.lblCargados.Location = New System.Drawing.Point(12, 465)
        Me.lblCargados.AutoSize = True
        '
        Me.frModificar.Controls.AddRange(New Control() {Me.gridSeleccionados, Me.txtDescuentoMod, Me.dtpDesdeMod, Me.dtpHastaMod, Me.cmdCancelarMod})
        Me.frModificar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frModificar.Size = New System.Drawing.Size(520, 260)
        Me.frModificar.Visible = False
        Me.gridSeleccionados.Location = New System.Drawing.Point(10, 10)
        Me.gridSeleccionados.Size = New System.Drawing.Size(498, 160)
        Me.gridSeleccionados.AllowUserToAddRows = False
        CrearColumnas(Me.gridSeleccionados, 4, "Nombre", "Label", "Precio", "Precio dto.", "Sel.", "Id. producto", "Código")
        Me.txtDescuentoMod.Location = New System.Drawing.Point(10, 180)
        Me.dtpDesdeMod.Location = New System.Drawing.Point(120, 180)
        Me.dtpHastaMod.Location = New System.Drawing.Point(320, 180)
        Me.cmdCancelarMod.Location = New System.Drawing.Point(420, 220)
        Me.cmdCancelarMod.Text = "Cancelar"
        '
        Me.fr_botones.Controls.AddRange(New Control() {Me.cmdModificar, Me.cmdEliminar, Me.cmd_Salir})
        Me.fr_botones.Location = New System.Drawing.Point(0, 540)
        Me.fr_botones.Size = New System.Drawing.Size(800, 60)
        Me.cmdModificar.Location = New System.Drawing.Point(500, 15)
        Me.cmdModificar.Text = "Modificar"
        Me.cmdEliminar.Location = New System.Drawing.Point(600, 15)
        Me.cmdEliminar.Text = "Eliminar"
        Me.cmd_Salir.Location = New System.Drawing.Point(700, 15)
        Me.cmd_Salir.Text = "Salir"
        '
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.AddRange(New Control() {Me.fr_cabecera, Me.frHijo, Me.fr_botones})
        AddHandler Me.cmd_Salir.Click, AddressOf Me.OnSalirClick
        AddHandler Me.cmdEliminar.Click, AddressOf Me.ConfirmAndDeleteRows
        AddHandler Me.cmdModificar.Click, AddressOf Me.LoadSelectedPromotions
        AddHandler Me.cmdCancelarMod.Click, AddressOf Me.HideModifyPanel
        AddHandler Me.tmrIdiomas.Tick, AddressOf Me.OnTick
    End Sub

    ''' <summary>
    ''' Lays out the columns of the three lists (each "title=column of the lines table"): the mark
    ''' at colMarcada, colRMarcada and colVMarcada, and a hidden "ID" column.
    ''' </summary>
    Friend Shared Sub CrearColumnasListas(ByVal descuentos As DataGridView, ByVal regalos As DataGridView, ByVal vales As DataGridView)
        CrearColumnas(descuentos, colMarcada, "Código=txtCodigoArticulo", "Label=txtCodigoLabel", "Promoción=txtNombre", "Descuento=dblDescuento", "Precio=dblPrecio", "Precio dto.=dblPrecioDescuento", "Sel.", "Desde=dtDesde", "Hasta=dtHasta", "Unidades=CantidadUnidades", "ID", "Id. producto=intCodigoArticulo")
        CrearColumnas(regalos, colRMarcada, "Id. producto=intCodigoArticulo", "Código=txtCodigoArticulo", "Producto=txtNombre", "Regalo=txtCodigoRegalo", "Nombre regalo=txtNombreRegalo", "Precio=dblPrecio", "Desde=dtDesde", "Hasta=dtHasta", "Sel.", "ID")
        CrearColumnas(vales, colVMarcada, "Precio=dblPrecio", "Descuento=dblDescuento", "Días=intDias", "Desde=dtDesde", "Hasta=dtHasta", "Label=txtCodigoLabel", "Código=txtCodigoArticulo", "Id. producto=intCodigoArticulo", "Sel.", "ID")
        For Each grid As DataGridView In New DataGridView() {descuentos, regalos, vales}
            grid.AllowUserToAddRows = False
            grid.Columns("ID").Visible = False
        Next
    End Sub

    ''' <summary>Adds a column for each "title" or "title=field"; the one at marca is a check box.</summary>
    Private Shared Sub CrearColumnas(ByVal grid As DataGridView, ByVal marca As Integer, ByVal ParamArray columnas() As String)
        For Each columna As String In columnas
            Dim partes() As String = (columna & "=").Split("="c)
            Dim nueva As DataGridViewColumn = If(grid.Columns.Count = marca, New DataGridViewCheckBoxColumn(), New DataGridViewTextBoxColumn())
            nueva.Name = partes(0)
            nueva.HeaderText = partes(0)
            nueva.DataPropertyName = partes(1)
            grid.Columns.Add(nueva)
        Next
    End Sub

End Class
