Partial Public Class frm_ServConDescuento

    ''' <summary>The grid of tipoPromo.</summary>
    Private gridTipo As DataGridView

    Private Sub InitializeComponent()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.gridPromosDescuentos = New System.Windows.Forms.DataGridView()
        Me.gridPromosRegalos = New System.Windows.Forms.DataGridView()
        Me.gridVales = New System.Windows.Forms.DataGridView()
        Me.fr_botones = New System.Windows.Forms.Panel()
        '
        Me.fr_cabecera.Controls.AddRange(New Control() {Me.lblTitulo, Me.Frame4})
        Me.fr_cabecera.Size = New System.Drawing.Size(800, 50)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 15)
        Me.lblTitulo.AutoSize = True
        Me.Frame4.Size = New System.Drawing.Size(120, 50)
        Me.frHijo.Controls.AddRange(New Control() {Me.gridPromosDescuentos, Me.gridPromosRegalos, Me.gridVales})
        Me.frHijo.Location = New System.Drawing.Point(0, 50)
        Me.frHijo.Size = New System.Drawing.Size(800, 490)
        For Each grid As DataGridView In New DataGridView() {Me.gridPromosDescuentos, Me.gridPromosRegalos, Me.gridVales}
            grid.Location = New System.Drawing.Point(12, 12)
            grid.Size = New System.Drawing.Size(776, 466)
        Next
        frm_ProdConDescuento.CrearColumnasListas(Me.gridPromosDescuentos, Me.gridPromosRegalos, Me.gridVales)
        Me.fr_botones.Location = New System.Drawing.Point(0, 540)
        Me.fr_botones.Size = New System.Drawing.Size(800, 60)
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.AddRange(New Control() {Me.fr_cabecera, Me.frHijo, Me.fr_botones})
    End Sub

    ''' <summary>Names the module that the colouring right after it takes.</summary>
    Private Sub lanzarColoreado()
        Helpers.AppContext.nombreModulo = Me.GetType().Name
    End Sub

    ''' <summary>Sets the screen up for tipoPromo: shows the grid of its type.</summary>
    Private Sub ponerCabecera()
        gridTipo = frm_ProdConDescuento.MostrarGridDelTipo(tipoPromo, gridPromosDescuentos, gridPromosRegalos, gridVales)
    End Sub

    Private Sub frm_ServConDescuento_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Helpers.AppContext.LocalStore = New Utilidades.ConexionBD(Helpers.AppContext.ConnectionString)
        Helpers.AppContext.ApplyLayout(Frame4)
        frm_ProdConDescuento.CargarLineas(gridTipo, tipoPromo)
    End Sub

End Class
