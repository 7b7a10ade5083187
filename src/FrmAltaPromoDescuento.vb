' Saves the rows selected in a grid as promotion entries in a local store, dated by two date
' pickers. When flagProveedor is set, saving is handed to guardarProveedores instead. Otherwise
' each grid row first has its existing local entries deleted. Then, only if its stock_origen is
' above zero, the row gets a new entry built from its cells and the two dates. Cell values placed
' into delete filters and insert text pass through EscaparSql.
Imports Helpers

Partial Public Class FrmAltaPromoDescuento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source of the rows GuardarPromo saves; the cells Codigo, Producto and stock_origen are read
    ''' by name, so these columns must exist.
    ''' </summary>
    Friend WithEvents gridSeleccionados As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' These two pickers give the start and end of the period written into every inserted entry, as
    ''' short-date text in the current culture.
    ''' </summary>
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' When True, GuardarPromo skips the grid loop entirely and only calls guardarProveedores.
    ''' </summary>
    Dim flagProveedor As Boolean
#Region "Metodos"

    Sub GuardarPromo()

        If flagProveedor = True Then
            guardarProveedores()
            Exit Sub
        End If

        For Each row As DataGridViewRow In gridSeleccionados.Rows

            ' The Producto-aware path needs one of the listed codes in AppContext.AllowedCodes and
            ' the row's Codigo passing IsAllowedId; every other row is keyed by Codigo alone.
            If AppContext.AllowedCodes.Contains("Bco/Verde") Or AppContext.AllowedCodes.Contains("RosadoContinuo") Or AppContext.AllowedCodes.Contains("RosadoPunteado") Or AppContext.AllowedCodes.Contains("Bco/Rojo") Or AppContext.AllowedCodes.Contains("RosadoContinuo") Then

                ' CLng throws if the Codigo cell cannot be converted to a number, which stops the
                ' loop before the remaining rows.
                If AppContext.IsAllowedId(CLng(row.Cells("Codigo").Value)) Then

                    'Hago el Insert en la BD local

                    AppContext.LocalStore.Delete_BD_Local(ResourceStrings.GetString(6580), AppContext.DetailTable, AppContext.KeyColumn, "Codigo = '" & EscaparSql(row.Cells("Codigo").Value) & ResourceStrings.GetString(6630) & EscaparSql(row.Cells("Producto").Value) & ResourceStrings.GetString(6661))

                    ' The old entry for this Codigo and Producto was removed just above, so saving
                    ' the same row twice replaces it rather than duplicating it.
                    Dim queryInsert1 As String = ""

                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6690) & EscaparSql(row.Cells("Codigo").Value) & ResourceStrings.GetString(6715)
                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6718) & EscaparSql(row.Cells("Producto").Value) & ResourceStrings.GetString(6715)
                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6737) & EscaparSql(row.Cells("stock_origen").Value) & ResourceStrings.GetString(6715)

                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6758) & dtpDesde.Value.ToShortDateString & ResourceStrings.GetString(6715)
                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6771) & dtpHasta.Value.ToShortDateString & ResourceStrings.GetString(6715)

                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6784)

                    ' Rows with stock_origen of zero or less still get the delete but skip the
                    ' insert, so saving them removes their entry.
                    If row.Cells("stock_origen").Value > 0 Then
                        AppContext.LocalStore.Insert_BD_Local(ResourceStrings.GetString(6580), queryInsert1, AppContext.DetailTable, AppContext.KeyColumn, "")
                    End If

                Else

                    ' Without the Producto condition, this delete removes every local entry with
                    ' the row's Codigo, whatever its Producto.
                    AppContext.LocalStore.Delete_BD_Local(ResourceStrings.GetString(6580), AppContext.DetailTable, AppContext.KeyColumn, "Codigo = '" & EscaparSql(row.Cells("Codigo").Value) & "'")

                    Dim queryInsert1 As String = ""

                    ' Same insert text as the Producto branch, minus the Producto part.
                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6690) & EscaparSql(row.Cells("Codigo").Value) & ResourceStrings.GetString(6715)
                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6737) & EscaparSql(row.Cells("stock_origen").Value) & ResourceStrings.GetString(6715)

                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6758) & dtpDesde.Value.ToShortDateString & ResourceStrings.GetString(6715)
                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6771) & dtpHasta.Value.ToShortDateString & ResourceStrings.GetString(6715)

                    queryInsert1 = queryInsert1 & ResourceStrings.GetString(6784)

                    If row.Cells("stock_origen").Value > 0 Then
                        AppContext.LocalStore.Insert_BD_Local(ResourceStrings.GetString(6580), queryInsert1, AppContext.DetailTable, AppContext.KeyColumn, "")
                    End If

                End If
            Else
                'Hago el Insert en la BD local

                AppContext.LocalStore.Delete_BD_Local(ResourceStrings.GetString(6580), AppContext.DetailTable, AppContext.KeyColumn, "Codigo = '" & EscaparSql(row.Cells("Codigo").Value) & "'")

                Dim queryInsert1 As String = ""

                ' Rows that fail the allowed-code check are saved the same way as rows whose id is
                ' not allowed.
                queryInsert1 = queryInsert1 & ResourceStrings.GetString(6690) & EscaparSql(row.Cells("Codigo").Value) & ResourceStrings.GetString(6715)
                queryInsert1 = queryInsert1 & ResourceStrings.GetString(6737) & EscaparSql(row.Cells("stock_origen").Value) & ResourceStrings.GetString(6715)

                queryInsert1 = queryInsert1 & ResourceStrings.GetString(6758) & dtpDesde.Value.ToShortDateString & ResourceStrings.GetString(6715)
                queryInsert1 = queryInsert1 & ResourceStrings.GetString(6771) & dtpHasta.Value.ToShortDateString & ResourceStrings.GetString(6715)

                queryInsert1 = queryInsert1 & ResourceStrings.GetString(6784)

                If row.Cells("stock_origen").Value > 0 Then
                    AppContext.LocalStore.Insert_BD_Local(ResourceStrings.GetString(6580), queryInsert1, AppContext.DetailTable, AppContext.KeyColumn, "")
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Turns any cell value into text for the filters and insert text, doubling single quotes so a
    ''' value such as O'Brien becomes O''Brien; Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function EscaparSql(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

#End Region

End Class
