' Builds a data-entry screen whose constructor runs one setup sequence: it creates the designer
' controls, colours them, rescales the form, records its final size and then translates its text.
' All of this works through the shared AppContext, which supplies the connection, user, screen id
' and resizer. The form also replaces AppContext.Colorear, and for most users
' AppContext.Traductor. Order matters, because colouring, resizing and translation all act on
' controls that exist only after InitializeComponent.
Imports Helpers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAltaVale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds a width used in resizing. ObtenerDimensiones fills it first, and it is then
    ''' overwritten with the form's actual width after the resize.
    ''' </summary>
    Dim iancho As Integer
    ''' <summary>
    ''' Holds a height, handled the same way as iancho: filled by ObtenerDimensiones, then replaced
    ''' by the form's height after the resize.
    ''' </summary>
    Dim ialto As Integer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents frAlta As System.Windows.Forms.Panel
    Friend WithEvents frGuardar As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarDescuento As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPrecio As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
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
    Friend WithEvents frExistentes As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gridVales As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDias As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSuperiores As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescuento As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents rbPorcentaje As System.Windows.Forms.RadioButton
    Friend WithEvents rbImporte As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents precioVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descuentoVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents superioresVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents diasVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents desdeVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HastaVale As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PorPorcentaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblInfoObsFinales As Label
    Friend WithEvents txtObsFinales As TextBox

    ''' <summary>
    ''' As a field initializer, this is evaluated once per instance before the constructor body
    ''' runs. It is true whenever the feature limit lookup returns anything other than zero.
    ''' </summary>
    Dim vales As Boolean = FeatureFlags.GetLimit(13484) <> 0

    ''' <summary>
    ''' All setup, including the designer's InitializeComponent, happens inside lanzarPrincipal
    ''' rather than directly in the constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()

        InitializeComponent()

        ' Must follow InitializeComponent, because colouring walks the controls it creates. This
        ' replaces the shared AppContext.Colorear, so other code reading it afterwards gets
        ' this screen's instance. The key joins the assembly name, the resource text and the
        ' form's type name.
        AppContext.Colorear = New Utilidades.Colorear(AppContext.Conexion, AppContext.Usuario, AppContext.IdPantalla, String.Concat(Reflection.Assembly.GetExecutingAssembly.GetName.Name, My.Resources._frmAltaVales, Me.GetType.ToString))
        AppContext.Colorear.ColorearFormulario(Me)

        ' ObtenerDimensiones receives both fields. CambiarTamaño then gets the form's designed
        ' width and height, these two values, and a switch that is on when its feature limit
        ' lookup is nonzero.
        AppContext.cambiarTamañoForm.ObtenerDimensiones(iancho, ialto)
        AppContext.cambiarTamañoForm.CambiarTamaño(Me, Me.Width, Me.Height, iancho, ialto, FeatureFlags.GetLimit(10996) <> 0)

        ' Records the size after CambiarTamaño has run, so the fields now describe the form as
        ' shown rather than the values handed to the resize call.
        iancho = Me.Width
        ialto = Me.Height
        Traducir()
    End Sub

    ''' <summary>
    ''' Every user except ADMINISTRADOR gets a fresh Idiomas stored in the shared
    ''' AppContext.Traductor, replacing any earlier instance. It then translates this form's
    ''' controls using the shared connection.
    ''' </summary>
    Private Sub Traducir()

        ' The ADMINISTRADOR user skips translation entirely and keeps the designer's original
        ' text.
        If AppContext.Usuario <> "ADMINISTRADOR" Then
            AppContext.Traductor = New Utilidades.Idiomas
            AppContext.Traductor.TraducirFormulario(AppContext.Conexion, Me)
        End If
    End Sub

End Class
