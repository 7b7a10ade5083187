' Declares a Windows Forms window built around several DataGridView lists, whose setup depends on
' an integer type and a title passed to its constructor. The constructor seeds counters from
' Helpers.FeatureFlags limits and runs lanzarPrincipal. It then sets two panels' visibility from
' further limits, records the type, calls ConfigurarSegunTipo and sets the title. On Load the form
' puts a new ConexionBD on the shared Helpers.AppContext, applies the shared layout to Frame4 and
' then fills its grids through CargarGrids. Closing goes through OnSalirClick, which declares no
' Handles clause and so must be attached with AddHandler.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_ProdConDescuento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Seeded in the constructor from GetLimit, together with _cargados and _totalLineas, instead
    ''' of starting at the default of zero; each key is a fixed integer passed straight through.
    ''' </summary>
    Private _contadorTicks As Integer
    Private _cargados As Integer
    Private _totalLineas As Integer
    ''' <summary>
    ''' Stored as a Boolean by comparing the integer limit with zero: a limit of 0 gives False, and
    ''' any other value, such as 1 or -1, gives True.
    ''' </summary>
    Private _tickEjecutado As Boolean
    Private _ancho As Integer
    Private _alto As Integer
    ''' <summary>
    ''' Holds the _tipo argument of New and is written before ConfigurarSegunTipo is called.
    ''' </summary>
    Private _tipoPromocion As Integer
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents means any handler declared with Handles on one of these controls is hooked up
    ''' automatically whenever the field is assigned, and unhooked when it is reassigned or set to
    ''' Nothing.
    ''' </summary>
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents gridPromosDescuentos As System.Windows.Forms.DataGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdModificar As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents frModificar As System.Windows.Forms.Panel
    Friend WithEvents lblNomProducto As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarMod As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarMod As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dtpHastaMod As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesdeMod As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDescuentoMod As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents gridSeleccionados As System.Windows.Forms.DataGridView
    Friend WithEvents gridPromosRegalos As System.Windows.Forms.DataGridView
    Friend WithEvents codProducto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodCliProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NombreProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codCliRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioPromoRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents desdeRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hastaRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seleccionRegalo As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents gridVales As System.Windows.Forms.DataGridView
    Friend WithEvents precioVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descuentoVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents diasVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents desdeVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HastaVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seleccionVale As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents codigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoTC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombrePromo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents preciopromo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioDesc_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Desde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hasta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Seleccion As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents codigocli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio_nuevo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoTCsel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnSeleccionar As System.Windows.Forms.Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents btnCargarMas As System.Windows.Forms.Button
    Friend WithEvents PanelCargados As System.Windows.Forms.Panel
    Friend WithEvents lblCargados As System.Windows.Forms.Label

    ''' <summary>
    ''' Order matters here: lanzarPrincipal runs before any control is touched. frHijo and
    ''' fr_botones are read right after it, and they would throw NullReferenceException if still
    ''' Nothing at that point.
    ''' </summary>
    Public Sub New(ByVal _tipo As Integer, ByVal titulo As String)
        _contadorTicks = Helpers.FeatureFlags.GetLimit(20400)
        _cargados = Helpers.FeatureFlags.GetLimit(20404)
        _totalLineas = Helpers.FeatureFlags.GetLimit(20408)
        _tickEjecutado = Helpers.FeatureFlags.GetLimit(20412) <> 0
        lanzarPrincipal()
        ' Each panel is shown only when its limit is nonzero; for example, a limit of 0 for the
        ' second key hides fr_botones.
        frHijo.Visible = Helpers.FeatureFlags.GetLimit(20416) <> 0
        fr_botones.Visible = Helpers.FeatureFlags.GetLimit(20420) <> 0
        ' Set ahead of ConfigurarSegunTipo, so that call finds the promotion type already in
        ' place.
        _tipoPromocion = _tipo
        ConfigurarSegunTipo()
        ' Assigned last, so lblTitulo holds the caller's title when the constructor returns,
        ' whatever the earlier calls may have written to it.
        lblTitulo.Text = titulo
    End Sub

    ''' <summary>
    ''' Because it has no Handles clause, it runs only once attached with AddHandler. Close raises
    ''' FormClosing, where a handler can still cancel the close.
    ''' </summary>
    Private Sub OnSalirClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Handles the form's Load event, which fires once before the form is first shown.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Replaces the shared LocalStore with a new connection object on every load. Any other
        ' code reading Helpers.AppContext.LocalStore from then on gets this instance.
        Helpers.AppContext.LocalStore = New Utilidades.ConexionBD(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.ApplyLayout(Frame4)
        ' The list of the type is filled from the store just made.
        CargarGrids()
    End Sub
End Class
