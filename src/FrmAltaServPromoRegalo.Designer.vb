Partial Public Class FrmAltaServPromoRegalo

    Private Sub PrepareLayout()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.ct_buscar_c = New System.Windows.Forms.TextBox()
        Me.gridPromos = New System.Windows.Forms.DataGridView()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        '
        Me.fr_cabecera.Controls.AddRange(New Control() {Me.lblTitulo, Me.Frame4})
        Me.fr_cabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.fr_cabecera.Height = 50
        Me.lblTitulo.Location = New System.Drawing.Point(12, 15)
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Text = "Regalos de servicios"
        Me.Frame4.Size = New System.Drawing.Size(120, 50)
        Me.ct_buscar_c.Location = New System.Drawing.Point(12, 62)
        Me.gridPromos.Location = New System.Drawing.Point(12, 92)
        Me.gridPromos.Size = New System.Drawing.Size(776, 450)
        Me.dtpDesde.Location = New System.Drawing.Point(12, 556)
        Me.dtpHasta.Location = New System.Drawing.Point(230, 556)
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.AddRange(New Control() {Me.fr_cabecera, Me.ct_buscar_c, Me.gridPromos, Me.dtpDesde, Me.dtpHasta})
    End Sub

    Private Sub InitializeDataBindings()
        Me.gridPromos.DataSource = Me.origenDatos
    End Sub

    ''' <summary>The gift is valid from today for 30 days until the user changes the dates.</summary>
    Private Sub InitializeControlState()
        Me.dtpDesde.Value = Date.Today
        Me.dtpHasta.Value = Date.Today.AddDays(30)
    End Sub

    Private Sub FrmAltaServPromoRegalo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.AppContext.LocalStore = New Utilidades.ConexionBD(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.ApplyLayout(Frame4)
    End Sub

    ''' <summary>The search by code takes the keyboard.</summary>
    Private Sub FrmAltaServPromoRegalo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.ct_buscar_c.Focus()
    End Sub

End Class
