' Removes delivery-note lines from the local store for rows the user has marked in the promotion
' grids, then rebuilds those grids. The handler reads _tipoPromocion to pick a grid and a filter
' shape, builds one filter string per marked row from the customer code and cell values, and
' passes it to LocalStore.Delete_BD_Local along with gc_Tabla_LineasAlbaran and the AppContext
' table and key names. After the deletes, it resets _totalLineas and _cargados and calls
' CargarGrids.
Imports Helpers
Partial Public Class frm_ProdConDescuento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation, then deletes the delivery-note lines for each marked row of the list
    ''' selected by _tipoPromocion. Types other than 0, 1, 2, 3 and 6 delete nothing but still reset
    ''' and reload.
    ''' </summary>
    Private Sub ConfirmAndDeleteRows(sender As System.Object, e As System.EventArgs)
        ' Only a Yes answer goes on; any other answer leaves the store untouched and skips the
        ' reload.
        Select Case MsgBox("Va a borrar los registros marcados", MsgBoxStyle.YesNo, "Borrar registros marcados")
            Case MsgBoxResult.Yes
                Select Case _tipoPromocion
                    Case TiposPromocion.descuentos
                        ' Discounts, Productos and Combinados all read gridPromosDescuentos and
                        ' its col* columns, while gifts and vouchers read their own grids with
                        ' colR* and colV* columns.
                        For Each fila As DataGridViewRow In gridPromosDescuentos.Rows
                            If fila.Cells(colMarcada).Value = True Then
                                ' Holding any listed permission code lets the product id choose
                                ' between two filters. Without one, only lines with units are
                                ' deleted.
                                If AppContext.AllowedCodes.Contains("P14") Or AppContext.AllowedCodes.Contains("R14") Or AppContext.AllowedCodes.Contains("V14") Or AppContext.AllowedCodes.Contains("P17") Or AppContext.AllowedCodes.Contains("R14") Then
                                    If AppContext.IsAllowedId(CLng(fila.Cells(colCodProducto).Value)) Then
                                        ' Deletes only lines whose label starts with the row's
                                        ' label followed by DTO. Quotes are doubled so a label
                                        ' such as O'K becomes the literal 'O''KDTO%'.
                                        AppContext.LocalStore.Delete_BD_Local(gc_Tabla_LineasAlbaran, AppContext.DetailTable, AppContext.KeyColumn, "txtCodigoCliente= " & CLng(txtCodigoCliente) & " and intCodigoArticulo=" & CLng(fila.Cells(colCodProducto).Value) & " and txtCodigoLabel Like '" & Replace(fila.Cells(colCodLabel).Value & "", Chr(39), "''") & "DTO%'")
                                    Else
                                        ' CantidadUnidades>0 spares lines with zero or negative
                                        ' units, so only quantity-bearing lines for the product
                                        ' go.
                                        AppContext.LocalStore.Delete_BD_Local(gc_Tabla_LineasAlbaran, AppContext.DetailTable, AppContext.KeyColumn, "txtCodigoCliente= " & CLng(txtCodigoCliente) & " and intCodigoArticulo=" & CLng(fila.Cells(colCodProducto).Value) & " and CantidadUnidades>0")
                                    End If
                                Else
                                    AppContext.LocalStore.Delete_BD_Local(gc_Tabla_LineasAlbaran, AppContext.DetailTable, AppContext.KeyColumn, "txtCodigoCliente= " & CLng(txtCodigoCliente) & " and intCodigoArticulo=" & CLng(fila.Cells(colCodProducto).Value) & " and CantidadUnidades>0")
                                End If
                            End If
                        Next
                    Case TiposPromocion.regalos
                        For Each fila As DataGridViewRow In gridPromosRegalos.Rows
                            If fila.Cells(colRMarcada).Value = True Then
                                ' No label or quantity condition here, so every line of this
                                ' customer for the product is removed.
                                AppContext.LocalStore.Delete_BD_Local(gc_Tabla_LineasAlbaran, AppContext.DetailTable, AppContext.KeyColumn, "txtCodigoCliente= " & CLng(txtCodigoCliente) & " and intCodigoArticulo=" & CLng(fila.Cells(colRCodProducto).Value))
                            End If
                        Next
                    Case TiposPromocion.vales
                        For Each fila As DataGridViewRow In gridVales.Rows
                            If fila.Cells(colVMarcada).Value = True Then
                                ' Both label and article code are prefix matches, each
                                ' quote-escaped, plus an exact product id. ToString is called on
                                ' both cells directly.
                                AppContext.LocalStore.Delete_BD_Local(gc_Tabla_LineasAlbaran, AppContext.DetailTable, AppContext.KeyColumn, "txtCodigoCliente= " & CLng(txtCodigoCliente) & " and txtCodigoLabel Like '" & Replace(fila.Cells(colVCodLabel).Value.ToString, Chr(39), "''") & "%' and txtCodigoArticulo Like '" & Replace(fila.Cells(colVCodArticulo).Value.ToString, Chr(39), "''") & "%' and intCodigoArticulo=" & CLng(fila.Cells(colVCodProducto).Value))
                            End If
                        Next
                    Case TiposPromocion.Productos
                        For Each fila As DataGridViewRow In gridPromosDescuentos.Rows
                            If fila.Cells(colMarcada).Value = True Then
                                ' Same filter as gifts: all of the customer's lines for the
                                ' product.
                                AppContext.LocalStore.Delete_BD_Local(gc_Tabla_LineasAlbaran, AppContext.DetailTable, AppContext.KeyColumn, "txtCodigoCliente= " & CLng(txtCodigoCliente) & " and intCodigoArticulo=" & CLng(fila.Cells(colCodProducto).Value))
                            End If
                        Next
                    Case TiposPromocion.Combinados
                        For Each fila As DataGridViewRow In gridPromosDescuentos.Rows
                            If fila.Cells(colMarcada).Value = True Then
                                AppContext.LocalStore.Delete_BD_Local(gc_Tabla_LineasAlbaran, AppContext.DetailTable, AppContext.KeyColumn, "txtCodigoCliente= " & CLng(txtCodigoCliente) & " and intCodigoArticulo=" & CLng(fila.Cells(colCodProducto).Value))
                            End If
                        Next
                End Select
                ' Runs after every confirmed delete, including types that matched no branch, so
                ' CargarGrids starts from counters set to -1.
                _totalLineas = -1
                _cargados = -1
                CargarGrids()
        End Select
    End Sub

End Class
