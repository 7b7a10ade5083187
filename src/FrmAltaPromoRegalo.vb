' Sets up a Windows Forms window when it is constructed: it colours the window, resizes it to
' stored window dimensions and translates it when the current language differs from a configured
' one. The constructor runs the setup steps in a fixed sequence. lanzarPrincipal in turn drives
' colouring, then resizing, then cargarIdioma. State is shared through the application-wide
' Helpers.AppContext object, whose Colorear and Traductor members are replaced by new instances
' here. anc_ventana and alt_ventana carry the window size between the resize calls.
Imports Utilidades
Imports ListasPrecios
Imports PanelTactil
Imports Avisos
Imports Emails

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmAltaPromoRegalo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Window width: first passed through ObtenerDimensiones into CambiarTamaño, then overwritten
    ''' with the width the form ends up with after resizing.
    ''' </summary>
    Dim anc_ventana As Integer
    ''' <summary>
    ''' Window height, handled the same way as anc_ventana.
    ''' </summary>
    Dim alt_ventana As Integer

    Private components As System.ComponentModel.IContainer

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents frAlta As System.Windows.Forms.Panel
    Friend WithEvents gridPromos As System.Windows.Forms.DataGridView
    Friend WithEvents frGuardar As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarDescuento As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDescuento As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSalirAlta As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelProveedores As PanelTactil.PanelTactil
    Friend WithEvents gridProductos As System.Windows.Forms.DataGridView
    Friend WithEvents CodigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Proveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frBusquedas As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ct_buscar_n As System.Windows.Forms.TextBox
    Friend WithEvents ct_buscar_c As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents lblTitPrecio As System.Windows.Forms.Label
    Friend WithEvents frTit As System.Windows.Forms.Panel
    Friend WithEvents lblTitRegalo As System.Windows.Forms.Label
    Friend WithEvents lblTitProducto As System.Windows.Forms.Label
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents frExistentes As System.Windows.Forms.Panel
    Friend WithEvents lblRegalo As System.Windows.Forms.Label
    Friend WithEvents lblProducto As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents codProducto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Producto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodRegalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Regalo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents BotonAyuda2 As BotonAyuda.BotonAyuda

    Private Const cns_productos As String = "producto"
    Private Const cns_regalo As String = "regalo"
    Private Const cns_precio As String = "precio"
    ''' <summary>
    ''' This is a field initializer, so the text is fetched from the resource strings once per
    ''' instance, before the body of New runs.
    ''' </summary>
    Dim msgSelecProducto As String = Helpers.ResourceStrings.GetString(8569)
    Dim clr_Publicitario As Drawing.Color
    ''' <summary>
    ''' Declared WithEvents, so any handler with a Handles clause on this field is attached whenever
    ''' an object is assigned to it.
    ''' </summary>
    Dim WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Each form instance gets its own BindingSource, created along with the other field
    ''' initializers.
    ''' </summary>
    Dim bs_promoRegalo As BindingSource = New BindingSource

    ''' <summary>
    ''' lanzarPrincipal colours, sizes and translates the form before ColocarIconos and
    ''' ArrastrarFormularios run.
    ''' </summary>
    Public Sub New()

        lanzarPrincipal()
        ColocarIconos()
        ArrastrarFormularios()

    End Sub

    Sub lanzarPrincipal()
        Tamaños()
        ' Replaces the shared Colorear on AppContext with one built from the connection, tag and
        ' user plus a key. The key joins the assembly name, a resource string and this form's full
        ' type name, so different form classes yield different keys.
        Helpers.AppContext.Colorear = New Colorear(Helpers.AppContext.Conexion, Helpers.AppContext.tag, Helpers.AppContext.Usuario, String.Concat(Reflection.Assembly.GetExecutingAssembly.GetName().Name, Helpers.ResourceStrings.GetString(146), Me.GetType.ToString))
        Helpers.AppContext.Colorear.ColorearFormulario(Me)
        ' Passes the two size fields to ObtenerDimensiones before CambiarTamaño reads them on the
        ' next line, so this call must come first.
        Helpers.AppContext.cambiarTamañoForm.ObtenerDimensiones(anc_ventana, alt_ventana)
        ' Width and Height are read before the resize, so they give the form's size as it stood
        ' after the earlier steps. The last argument is True only when the feature limit is
        ' nonzero; for example, a limit of 0 gives False.
        Helpers.AppContext.cambiarTamañoForm.CambiarTamaño(Me, Width, Height, anc_ventana, alt_ventana, Helpers.FeatureFlags.GetLimit(3136) <> 0)
        ' Overwrites the looked-up dimensions with the size after CambiarTamaño, so both fields
        ' hold the resized form's width and height.
        anc_ventana = Width
        alt_ventana = Height
        ' Translation runs last, after colouring and resizing are done.
        cargarIdioma()

    End Sub
    Private Sub cargarIdioma()
        ' Skips translation when the current language equals the resource string compared here.
        ' Otherwise a fresh Idiomas translator replaces the shared one and translates this form
        ' using the shared connection.
        If Helpers.AppContext.Idioma <> Helpers.ResourceStrings.GetString(149) Then
            Helpers.AppContext.Traductor = New Idiomas
            Helpers.AppContext.Traductor.TraducirFormulario(Helpers.AppContext.Conexion, Me)
        End If
    End Sub

End Class
