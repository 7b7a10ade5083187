Partial Public Class frmAltaServPromoDescuento

    ''' <summary>Creates the controls on the design size that lanzarPrincipal then scales.</summary>
    Private Sub InitializeComponent()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.cmdAceptarDescuento = New System.Windows.Forms.Button()
        '
        Me.fr_cabecera.Controls.AddRange(New Control() {Me.Frame4})
        Me.fr_cabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.fr_cabecera.Height = 50
        Me.Frame4.Size = New System.Drawing.Size(120, 50)
        Me.cmdAceptarDescuento.Location = New System.Drawing.Point(12, 62)
        Me.cmdAceptarDescuento.Size = New System.Drawing.Size(100, 28)
        Me.cmdAceptarDescuento.Text = "Aceptar"
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.AddRange(New Control() {Me.fr_cabecera, Me.cmdAceptarDescuento})
    End Sub

    ''' <summary>Only a user granted "Promociones" may accept a discount.</summary>
    Private Sub ConfigurarSeguridad()
        Me.cmdAceptarDescuento.Enabled = Helpers.AppContext.AllowedCodes.Contains("Promociones")
    End Sub

    ''' <summary>
    ''' Gives the window its caption in the program's language before the translation that
    ''' follows.
    ''' </summary>
    Private Sub AplicarIdioma()
        Me.Text = "Descuentos de servicios"
    End Sub

    Private Sub frmAltaServPromoDescuento_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.AppContext.LocalStore = New Utilidades.ConexionBD(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.ApplyLayout(Frame4)
    End Sub

End Class
