Partial Public Class FrmAltaPromoDescuento

    Friend WithEvents cmdAceptarDescuento As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gridSeleccionados = New System.Windows.Forms.DataGridView()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.cmdAceptarDescuento = New System.Windows.Forms.Button()
        '
        Me.gridSeleccionados.Location = New System.Drawing.Point(12, 12)
        Me.gridSeleccionados.Size = New System.Drawing.Size(560, 300)
        Me.gridSeleccionados.Columns.Add("Codigo", "Código")
        Me.gridSeleccionados.Columns.Add("Producto", "Producto")
        Me.gridSeleccionados.Columns.Add("stock_origen", "Stock")
        Me.dtpDesde.Location = New System.Drawing.Point(12, 325)
        Me.dtpHasta.Location = New System.Drawing.Point(230, 325)
        Me.cmdAceptarDescuento.Location = New System.Drawing.Point(472, 322)
        Me.cmdAceptarDescuento.Size = New System.Drawing.Size(100, 28)
        Me.cmdAceptarDescuento.Text = "Aceptar"
        Me.ClientSize = New System.Drawing.Size(584, 362)
        Me.Controls.AddRange(New Control() {Me.gridSeleccionados, Me.dtpDesde, Me.dtpHasta, Me.cmdAceptarDescuento})
    End Sub

    Private Sub cmdAceptarDescuento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAceptarDescuento.Click
        GuardarPromo()
    End Sub

    ''' <summary>
    ''' Supplier mode: each row's Codigo stands for a supplier's product, saved by code alone with
    ''' the chosen dates, whatever the granted codes.
    ''' </summary>
    Private Sub guardarProveedores()
        For Each row As DataGridViewRow In gridSeleccionados.Rows
            Helpers.AppContext.LocalStore.Delete_BD_Local(Helpers.ResourceStrings.GetString(6580), Helpers.AppContext.DetailTable, Helpers.AppContext.KeyColumn, "Codigo = '" & EscaparSql(row.Cells("Codigo").Value) & "'")
            If row.Cells("stock_origen").Value > 0 Then
                Helpers.AppContext.LocalStore.Insert_BD_Local(Helpers.ResourceStrings.GetString(6580), Helpers.ResourceStrings.GetString(6690) & EscaparSql(row.Cells("Codigo").Value) & Helpers.ResourceStrings.GetString(6715) & Helpers.ResourceStrings.GetString(6737) & EscaparSql(row.Cells("stock_origen").Value) & Helpers.ResourceStrings.GetString(6715) & Helpers.ResourceStrings.GetString(6758) & dtpDesde.Value.ToShortDateString & Helpers.ResourceStrings.GetString(6715) & Helpers.ResourceStrings.GetString(6771) & dtpHasta.Value.ToShortDateString & Helpers.ResourceStrings.GetString(6715) & Helpers.ResourceStrings.GetString(6784), Helpers.AppContext.DetailTable, Helpers.AppContext.KeyColumn, "")
            End If
        Next
    End Sub

End Class
