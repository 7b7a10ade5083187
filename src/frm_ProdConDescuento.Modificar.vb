' Copies the products marked in the promotions grid into the selection grid, then opens a centred
' modify panel with its discount and date inputs reset. The second handler closes that panel and
' brings the buttons back. The two handlers set frModificar and fr_botones to opposite visibility,
' so after either one runs only one of the two is shown. The selection grid is rebuilt from empty
' on every call, so earlier selections never pile up.
Option Explicit On

Imports System.Data.SqlClient
Imports PanelTactil.PTactil
Imports Utilidades.Cadenas
Imports Utilidades.FuncionesGenerales
Imports ConfRegional.Values
Imports ListasPrecios
Imports Helpers

Partial Public Class frm_ProdConDescuento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 6 of a selection row receives cell 0 of the source row only when the user holds one
    ''' of the listed codes and the product id passes IsAllowedId. In the other two branches that
    ''' column stays empty.
    ''' </summary>
    Private Sub LoadSelectedPromotions(sender As System.Object, e As System.EventArgs)
        gridSeleccionados.Rows.Clear()
        For Each fila As DataGridViewRow In gridPromosDescuentos.Rows
            ' Only marked rows are copied, so column 4 of the selection always receives True.
            If fila.Cells(colMarcada).Value = True Then
                If AppContext.AllowedCodes.Contains("Agregar Productos a una Promocion") Or AppContext.AllowedCodes.Contains("Modificar Productos en una Promocion") Or AppContext.AllowedCodes.Contains("Productos en Promociones") Or AppContext.AllowedCodes.Contains("Promociones") Or AppContext.AllowedCodes.Contains("Modificar Productos en una Promocion") Then
                    ' A product id that cannot convert to Long throws here and ends the loop early.
                    If AppContext.IsAllowedId(CType(fila.Cells(colCodProducto).Value, Long)) Then
                        gridSeleccionados.Rows.Add()
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(2).Value = fila.Cells(4).Value
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(3).Value = fila.Cells(5).Value
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(4).Value = fila.Cells(colMarcada).Value
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(5).Value = fila.Cells(colCodProducto).Value
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(6).Value = fila.Cells(0).Value
                    Else
                        gridSeleccionados.Rows.Add()
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(2).Value = fila.Cells(4).Value
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(3).Value = fila.Cells(5).Value
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(4).Value = fila.Cells(colMarcada).Value
                        gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(5).Value = fila.Cells(colCodProducto).Value
                    End If
                Else
                    gridSeleccionados.Rows.Add()
                    gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(2).Value = fila.Cells(4).Value
                    gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(3).Value = fila.Cells(5).Value
                    gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(4).Value = fila.Cells(colMarcada).Value
                    gridSeleccionados.Rows(gridSeleccionados.Rows.Count - 1).Cells(5).Value = fila.Cells(colCodProducto).Value
                End If
            End If

        Next

        ' The modify panel shows in place of the buttons, until Cancel hides it.
        frModificar.Visible = True
        frModificar.Top = Label12.Top
        ' Centres the panel horizontally in frHijo: with frHijo 800 wide and the panel 300 wide,
        ' Left becomes 400 - 150 = 250.
        frModificar.Left = frHijo.Width / 2 - frModificar.Width / 2
        fr_botones.Visible = False
        ' The discount box starts blank and the range defaults to a 30-day span starting now, so
        ' no earlier values carry over into a new edit.
        txtDescuentoMod.Text = ""
        dtpDesdeMod.Value = Date.Now
        dtpHastaMod.Value = Date.Now.AddDays(30)
        txtDescuentoMod.Focus()
    End Sub

    ''' <summary>
    ''' Reverses the panel swap made at the end of LoadSelectedPromotions; the selection grid keeps
    ''' its rows.
    ''' </summary>
    Private Sub HideModifyPanel(sender As Object, e As EventArgs)
        frModificar.Visible = False
        fr_botones.Visible = True
    End Sub


End Class
