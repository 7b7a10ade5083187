' Sets up a Windows Forms form: after its controls are built, the constructor runs a setup
' sequence and then configures security. The sequence applies the language, creates a colouring
' helper, stores it in the shared Helpers.AppContext and colours the form, then resizes the form
' from dimensions held in the two size fields. Translation runs last. All helpers read shared
' state from Helpers.AppContext, such as the connection, configuration, user and current language.
' InitializeComponent must run first, because every later step receives the form after its
' controls exist.
Imports System.Data.OleDb
Imports ConfRegional
Imports Utilidades
Imports PanelTactil

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAltaServPromoDescuento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Width and height of the form, used in two ways: first they are handed to ObtenerDimensiones
    ''' and CambiarTamaño, and then they are overwritten with the form's real size once resizing is
    ''' done.
    ''' </summary>
    Private iAnchoForm As Integer
    Private iAltoForm As Integer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents frBusquedas As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ct_buscar_n As System.Windows.Forms.TextBox
    Friend WithEvents ct_buscar_c As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents frAlta As System.Windows.Forms.Panel
    Friend WithEvents gridSeleccionados As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents frGuardar As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarDescuento As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDescuento As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSalirAlta As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelProveedores As PanelTactil.PanelTactil
    Friend WithEvents gridProductos As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codSeleccionados As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents seccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents BotonAyuda2 As BotonAyuda.BotonAyuda
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel

    Private bindingSourceT_Prov As New BindingSource()
    Private colorFilaActual As Color

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Runs between control creation and ConfigurarSeguridad, so security setup sees a form
        ' that is already coloured, resized and translated.
        lanzarPrincipal()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        ' Configurar propiedades de seguridad
        ConfigurarSeguridad()

    End Sub


    ''' <summary>
    ''' Public, so it can be called again; each call creates a new Colorear that replaces the one in
    ''' Helpers.AppContext, and resizing starts from the form's current Width and Height.
    ''' </summary>
    Public Sub lanzarPrincipal()
        AplicarIdioma()

        ' The name given to Colorear joins the executing assembly's name, resource string 146 and
        ' the form's full type name, so the value differs for each form type in the assembly.
        Helpers.AppContext.Colorear = New Colorear(Helpers.AppContext.Conexion, Helpers.AppContext.configuracion, Helpers.AppContext.Usuario, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & Helpers.ResourceStrings.GetString(146) & Me.GetType.ToString)
        Helpers.AppContext.Colorear.ColorearFormulario(Me)
        Helpers.AppContext.cambiarTamañoForm.ObtenerDimensiones(iAnchoForm, iAltoForm)
        ' The last argument is True only when feature limit 5840 is nonzero; for example, a limit
        ' of 0 passes False.
        Helpers.AppContext.cambiarTamañoForm.CambiarTamaño(Me, Me.Width, Me.Height, iAnchoForm, iAltoForm, Helpers.FeatureFlags.GetLimit(5840) <> 0)
        ' Records the size the resize actually produced, whatever ObtenerDimensiones supplied; for
        ' example, if the form ends up 1024 by 768, the fields become 1024 and 768.
        iAnchoForm = Me.Width
        iAltoForm = Me.Height

        ' Runs after colouring and resizing, so the translation is applied to the form in its
        ' final layout.
        traducirIdioma()
    End Sub

    '--------------------------------------Traduccion de idiomas-------------------------------------
    Private Sub traducirIdioma()
        ' Translation is skipped when the current language equals resource string 149. Otherwise a
        ' new Idiomas instance replaces any translator already held in Helpers.AppContext and
        ' translates this form using the shared connection.
        If Helpers.AppContext.Idioma <> Helpers.ResourceStrings.GetString(149) Then
            Helpers.AppContext.Traductor = New Idiomas()
            Helpers.AppContext.Traductor.TraducirFormulario(Helpers.AppContext.Conexion, Me)
        End If
    End Sub

End Class
