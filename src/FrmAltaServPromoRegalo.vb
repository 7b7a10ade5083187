' A Windows Forms dialog that holds a services grid, an existing-promotions grid, search boxes,
' date pickers, a discount box and zoom and language controls. Building it calls lanzarPrincipal
' first, which prepares the layout, colors and resizes the form through shared helpers in
' Helpers.AppContext, then translates it when needed. Only after that does the constructor set up
' data bindings and control state. The form's width and height are carried through the resize step
' in globalWidth and globalHeight. Loading the form replaces AppContext.Colorear every time, and
' AppContext.Traductor only when the form is translated.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports PanelTactil

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmAltaServPromoRegalo
    Inherits System.Windows.Forms.Form


    '---------------------------------------------------------------------------------------------------
    ' Formulario para dar de alta los regalos de los productos
    ' 
    '---------------------------------------------------------------------------------------------------
    Private globalWidth As Integer
    ''' <summary>
    ''' Both are passed as the target size to ObtenerDimensiones and CambiarTamaño, then overwritten
    ''' with the form's own size, so after lanzarPrincipal they hold the resized dimensions.
    ''' </summary>
    Private globalHeight As Integer

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panelProveedores As PanelTactil.PanelTactil
    Friend WithEvents cmdSalirAlta As System.Windows.Forms.Button
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ct_buscar_n As System.Windows.Forms.TextBox
    Friend WithEvents ct_buscar_c As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents frGuardar As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarDescuento As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents lblTitPrecio As Label
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents txtDescuento As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Frame4 As Panel
    Friend WithEvents lbIdiomas As ListBox
    Friend WithEvents fr_Zoom4 As Button
    Friend WithEvents fr_Zoom3 As Button
    Friend WithEvents fr_Zoom2 As Button
    Friend WithEvents fr_Zoom1 As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents frExistentes As Panel
    Friend WithEvents gridPromos As DataGridView
    Friend WithEvents codProducto As DataGridViewTextBoxColumn
    Friend WithEvents Producto As DataGridViewTextBoxColumn
    Friend WithEvents CodRegalo As DataGridViewTextBoxColumn
    Friend WithEvents Regalo As DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Label
    Friend WithEvents lblRegalo As Label
    Friend WithEvents lblProducto As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents frTit As Panel
    Friend WithEvents lblTitRegalo As Label
    Friend WithEvents lblTitProducto As Label
    Friend WithEvents tmrResalto As Timer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents frAlta As Panel
    Friend WithEvents gridServicios As DataGridView
    Friend WithEvents frBusquedas As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents CodigoCliente As DataGridViewTextBoxColumn
    Friend WithEvents Nombre As DataGridViewTextBoxColumn
    Friend WithEvents Precio As DataGridViewTextBoxColumn
    Friend WithEvents codInterno As DataGridViewTextBoxColumn
    Friend WithEvents Seccion As DataGridViewTextBoxColumn
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents BotonAyuda2 As BotonAyuda.BotonAyuda

    ''' <summary>
    ''' Field name strings for product, gift and price, kept as constants so uses within the class
    ''' share one spelling.
    ''' </summary>
    Private Const CAMPO_PRODUCTO As String = "producto"
    Private Const CAMPO_REGALO As String = "regalo"
    Private Const CAMPO_PRECIO As String = "precio"
    ''' <summary>
    ''' Resolved from the resource table when the instance is created, before the constructor body
    ''' runs, so it reflects the resource language at that moment.
    ''' </summary>
    Private titulo As String = Helpers.ResourceStrings.GetString(8569)

    Private ColorMinimo As System.Drawing.Color
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Created with the instance, so it already exists when InitializeDataBindings runs.
    ''' </summary>
    Private origenDatos As New BindingSource()

    '----------------------------------------------------------------------------------------------------------------------------------------
    ' Constructor del formulario
    '
    '----------------------------------------------------------------------------------------------------------------------------------------
    Public Sub New()
        ' Runs first, so bindings and control state are set up on a form that is already laid out,
        ' colored, resized and translated.
        Me.lanzarPrincipal()
        Me.InitializeDataBindings()
        Me.InitializeControlState()
    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------
    ' Iniciar controles y valores del formulario principal
    '
    '----------------------------------------------------------------------------------------------------------------------------------------
    Public Sub lanzarPrincipal()

        ' Runs before coloring, resizing and translation, which all work on the form as this call
        ' leaves it.
        Me.PrepareLayout()
        ' Replaces the shared Colorear in AppContext with one keyed by the assembly name, resource
        ' string 146 and the form's full type name, so anything reading AppContext.Colorear
        ' afterwards sees this instance.
        Helpers.AppContext.Colorear = New Utilidades.Colorear(Helpers.AppContext.Conexion, Helpers.AppContext.Colores, Helpers.AppContext.Img, String.Concat(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, Helpers.ResourceStrings.GetString(146), Me.GetType.ToString))
        Helpers.AppContext.Colorear.ColorearFormulario(Me)
        Helpers.AppContext.cambiarTamañoForm.ObtenerDimensiones(globalWidth, globalHeight)
        ' The form's current Width and Height are the source size, and the last argument is True
        ' whenever feature limit 8372 is nonzero.
        Helpers.AppContext.cambiarTamañoForm.CambiarTamaño(Me, Me.Width, Me.Height, globalWidth, globalHeight, Helpers.FeatureFlags.GetLimit(8372) <> 0)
        ' Keeps the size the form has after resizing, replacing the values that were used as the
        ' scaling target.
        globalWidth = Me.Width
        globalHeight = Me.Height
        ' Runs last, so translated texts are applied after colors and sizes are already set.
        Me.TraducirFormulario()

    End Sub


    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    ' Traducir el formulario si el idioma no es el principal del proyecto
    ' --------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub TraducirFormulario()
        ' When the current language equals resource string 149, nothing happens here and
        ' AppContext.Traductor keeps whatever it held before.
        If Helpers.AppContext.Idioma <> Helpers.ResourceStrings.GetString(149) Then
            ' Each call creates a new Idiomas that replaces the shared translator, and the
            ' translation then goes through the shared connection.
            Helpers.AppContext.Traductor = New Utilidades.Idiomas
            Helpers.AppContext.Traductor.TraducirFormulario(Helpers.AppContext.Conexion, Me)
        End If
    End Sub
End Class
