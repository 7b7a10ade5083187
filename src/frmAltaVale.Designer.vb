Partial Public Class frmAltaVale

    Private Sub InitializeComponent()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.Panel()
        '
        Me.fr_cabecera.Controls.AddRange(New Control() {Me.lblTitulo, Me.Frame4})
        Me.fr_cabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.fr_cabecera.Height = 50
        Me.lblTitulo.Location = New System.Drawing.Point(12, 15)
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Text = "Vales"
        Me.Frame4.Size = New System.Drawing.Size(120, 50)
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.fr_cabecera)
    End Sub

    Private Sub frmAltaVale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.AppContext.LocalStore = New Utilidades.ConexionBD(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.ApplyLayout(Frame4)
    End Sub

End Class
