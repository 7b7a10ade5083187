' Defines a Windows Forms screen that shows promotions in three grids (discount items, gift items
' and vouchers), each with a selection checkbox column, plus a modification panel with a date
' range and a discount box. The constructor builds the designer controls, then calls
' lanzarPrincipal, which colours, resizes and, when enabled, translates the form. Those helpers
' are held in AppContext, and each call to lanzarPrincipal replaces the shared Colorear and
' Traductor instances. After that, configuration parameters show or hide panels, the promotion
' type is stored, the header is built and the caller's title is applied.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Utilidades
Imports ConfRegional
Imports Avisos
Imports System.Math
Imports Helpers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_ServConDescuento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Together with ancho, holds the form size measured after CambiarTamaño has run in
    ''' lanzarPrincipal, not the designer size.
    ''' </summary>
    Dim alto As Integer
    Dim ancho As Integer
    ''' <summary>
    ''' Promotion type passed to the constructor; it is kept as given, with no range check.
    ''' </summary>
    Dim tipoPromo As Integer

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Columns of gridVales: discount, days, date range, a selection checkbox and a product code.
    ''' </summary>
    Friend WithEvents descuentoVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents diasVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents desdeVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HastaVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seleccionVale As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents codProducto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gridPromosDescuentos As System.Windows.Forms.DataGridView
    Friend WithEvents codigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigoInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombrePromo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents preciopromo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioDesc_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Desde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hasta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Seleccion As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents codRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodCliProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NombreProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codCliRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioPromoRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents desdeRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hastaRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmdModificar As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    ''' <summary>
    ''' Panel used to modify the selected promotions: it lists them in gridSeleccionados and edits
    ''' their dates and discount.
    ''' </summary>
    Friend WithEvents frModificar As System.Windows.Forms.Panel
    Friend WithEvents gridSeleccionados As System.Windows.Forms.DataGridView
    Friend WithEvents codigocli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio_nuevo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cod As System.Windows.Forms.DataGridViewTextBoxColumn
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
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents seleccionRegalo As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents gridVales As System.Windows.Forms.DataGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents gridPromosRegalos As System.Windows.Forms.DataGridView
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda

    ''' <summary>
    ''' The order matters: controls must exist before lanzarPrincipal colours and resizes them, and
    ''' tipoPromo is assigned before ponerCabecera runs. The title is written last, so it is the
    ''' label text when construction ends.
    ''' </summary>
    Sub New(ByVal _tipo As Integer, ByVal titulo As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        lanzarPrincipal()

        ' Configuration parameter 163 decides both whether frHijo is visible and the last argument
        ' passed to CambiarTamaño, so one setting governs both.
        frHijo.Visible = ClsGlobalModulos.obtenerConfParametro(163)
        Me.fr_botones.Visible = ClsGlobalModulos.obtenerConfParametro(166)

        tipoPromo = _tipo

        Me.ponerCabecera()

        Me.lblTitulo.Text = titulo

    End Sub
    ''' <summary>
    ''' Being public, this can be called again after construction; each call builds a new Colorear
    ''' and a new Idiomas in the shared AppContext, replacing the previous ones.
    ''' </summary>
    Public Sub lanzarPrincipal()

        lanzarColoreado()
        ' The colouring helper is built from the open connection, the module name and the running
        ' assembly's name, then applied to every control of this form.
        AppContext.Colorear = New Colorear(Conexion, nombreModulo, Reflection.Assembly.GetExecutingAssembly().GetName().Name)
        AppContext.Colorear.ColorearFormulario(Me)

        ' ancho and alto are passed as the target size for resizing, and the current Width and
        ' Height are given as the starting size.
        AppContext.cambiarTamañoForm.ObtenerDimensiones(ancho, alto)
        AppContext.cambiarTamañoForm.CambiarTamaño(Me, Me.Width, Me.Height, ancho, alto, obtenerConfParametro(163))
        ' Any values read by ObtenerDimensiones are replaced here by the form's size after
        ' resizing.
        ancho = Me.Width
        alto = Me.Height
        ' Translation runs after resizing, so translated text is applied to the form at its final
        ' size.
        lanzarTraductor()
    End Sub
    ''' <summary>
    ''' Skipped entirely when the presentation mode equals gbl_NoSeTraduce; in that case
    ''' AppContext.Traductor keeps whatever instance it held before.
    ''' </summary>
    Private Sub lanzarTraductor()

        If (conf_TipoPresentacion = gbl_NoSeTraduce) Then Return
        ' A fresh Idiomas is created on each call and then translates this form using the shared
        ' Conexion.
        AppContext.Traductor = New Idiomas()
        AppContext.Traductor.TraducirFormulario(Conexion, Me)

    End Sub
End Class
