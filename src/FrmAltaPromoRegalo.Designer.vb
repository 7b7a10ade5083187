Partial Public Class FrmAltaPromoRegalo

    ''' <summary>Where the header was pressed, for dragging the window.</summary>
    Private inicioArrastre As Point

    Private Sub Tamaños()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.ct_buscar_c = New System.Windows.Forms.TextBox()
        '
        Me.fr_cabecera.Controls.AddRange(New Control() {Me.ImagenTitulo, Me.lblTitulo, Me.Frame4})
        Me.fr_cabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.fr_cabecera.Height = 50
        Me.ImagenTitulo.Location = New System.Drawing.Point(6, 6)
        Me.ImagenTitulo.Size = New System.Drawing.Size(38, 38)
        Me.lblTitulo.Location = New System.Drawing.Point(52, 15)
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Text = "Promociones de regalo"
        Me.Frame4.Size = New System.Drawing.Size(120, 50)
        Me.ct_buscar_c.Location = New System.Drawing.Point(12, 62)
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.AddRange(New Control() {Me.fr_cabecera, Me.ct_buscar_c})
    End Sub

    ''' <summary>Shows the form's icon in the header.</summary>
    Private Sub ColocarIconos()
        ImagenTitulo.Image = Icon.ToBitmap()
    End Sub

    ''' <summary>The window moves when its header is dragged.</summary>
    Private Sub ArrastrarFormularios()
        AddHandler fr_cabecera.MouseDown, Sub(sender As Object, e As MouseEventArgs) inicioArrastre = e.Location
        AddHandler fr_cabecera.MouseMove, Sub(sender As Object, e As MouseEventArgs)
                                              If e.Button = MouseButtons.Left Then Location += New Size(e.X - inicioArrastre.X, e.Y - inicioArrastre.Y)
                                          End Sub
    End Sub

    Private Sub FrmAltaPromoRegalo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.AppContext.LocalStore = New Utilidades.ConexionBD(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.ApplyLayout(Frame4)
    End Sub

    ''' <summary>The search by code takes the keyboard.</summary>
    Private Sub FrmAltaPromoRegalo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ct_buscar_c.Focus()
    End Sub

End Class
