''' <summary>The list of one type of promotions of the current customer (1).</summary>
Public Class frm_ProdConDescuentoTests

    ''' <summary>
    ''' Granting all six names makes cmdEliminar and cmdModificar visible, while Abrir(0) with no
    ''' codes hides both, as ButtonsFollowThePermissions checks.
    ''' </summary>
    Private ReadOnly permisos() As String = {"Eliminar Promociones de Descuento", "Modificar Promociones de Descuento", "Eliminar Promociones de Regalo", "Eliminar Vales", "Eliminar Promociones de Productos", "Eliminar Promociones Combinadas"}

    ''' <summary>
    ''' Product 10's line L1 and its discount line L1DTO5 (quantity 0), a line of another label,
    ''' and customer 2's line, all of type tipo; a discount line of customer 1 of type 1.
    ''' </summary>
    Private Function Abrir(ByVal tipo As Integer, ByVal ParamArray codigos() As String) As frm_ProdConDescuento
        ' The first four rows take type tipo, and the fifth (customer 1, article 11) takes 0 when
        ' tipo is 1 and 1 otherwise, so its type always differs from tipo; with tipo 1 the list
        ' shows L1, L1DTO5 and L2DTO, which is 3 rows.
        BaseLocal.Nueva(String.Format("INSERT INTO LineasAlbaran (txtCodigoCliente, intCodigoArticulo, txtCodigoLabel, txtCodigoArticulo, CantidadUnidades, tipoPromocion) VALUES " &
            "(1, 10, 'L1', 'A10', 1, {0}), (1, 10, 'L1DTO5', 'A10', 0, {0}), (1, 10, 'L2DTO', 'A10', 1, {0}), (2, 10, 'L1', 'A10', 1, {0}), (1, 11, 'L9', 'A11', 1, {1})", tipo, If(tipo = 1, 0, 1)),
            "INSERT INTO Colores VALUES ('PromocionesPromociones.frm_ProdConDescuento', '#112233')",
            "INSERT INTO Traducciones VALUES ('Salir', 'Exit')")
        Helpers.AppContext.AllowedCodes.AddRange(codigos)
        Dim pantalla As New frm_ProdConDescuento(tipo, "Título")
        pantalla.Show()
        ' The grid is read only after loading has set the count label, for example to "3
        ' cargados".
        Esperar(Function() pantalla.lblCargados.Text <> "")
        Return pantalla
    End Function

    Private Function Lista(ByVal pantalla As frm_ProdConDescuento) As DataGridView
        ' Single throws unless exactly one of the three grids is visible, so every use also checks
        ' that the type shows a single list.
        Return {pantalla.gridPromosDescuentos, pantalla.gridPromosRegalos, pantalla.gridVales}.Single(Function(grid) grid.Visible)
    End Function

    <Fact>
    Public Sub OpensTheTypeListColouredTranslatedAndLoaded()
        Using pantalla As frm_ProdConDescuento = Abrir(1)
            Assert.Same(pantalla.gridPromosRegalos, Lista(pantalla))
            Assert.Equal(3, pantalla.gridPromosRegalos.Rows.Count)
            Assert.Equal("3 cargados", pantalla.lblCargados.Text)
            Assert.Equal("Título", pantalla.lblTitulo.Text)
            Assert.Equal("Exit", pantalla.cmd_Salir.Text)
            Assert.Equal(Color.FromArgb(&H11, &H22, &H33).ToArgb(), pantalla.BackColor.ToArgb())
        End Using
    End Sub

    <Theory>
    <InlineData(0, "P14", True, "L1,L2DTO")>
    <InlineData(0, "P14", False, "L1DTO5")>
    <InlineData(0, "", True, "L1DTO5")>
    <InlineData(1, "", False, "")>
    <InlineData(2, "", False, "L2DTO")>
    <InlineData(3, "", False, "")>
    <InlineData(6, "", False, "")>
    Public Sub YesDeletesTheMarkedRowsLinesByTheTypesConditionAndReloads(ByVal tipo As Integer, ByVal codigo As String, ByVal idPermitido As Boolean, ByVal quedan As String)
        ' codigo is added after the six permissions; an empty codigo adds nothing that any case
        ' checks.
        Using pantalla As frm_ProdConDescuento = Abrir(tipo, permisos.Concat({codigo}).ToArray())
            If idPermitido Then Helpers.AppContext.AllowedIds.Add(10)
            Lista(pantalla).Rows(0).Cells("Sel.").Value = True
            ' Responder answers the confirmation box with Yes while the click runs.
            Responder(DialogResult.Yes, AddressOf pantalla.cmdEliminar.PerformClick)
            ' Traced outcomes: with type 0, P14 and allowed id 10, only L1DTO5 is deleted; with
            ' P14 but no allowed id, or with neither, L1 and L2DTO go and L1DTO5 stays; type 2
            ' keeps L2DTO; types 1, 3 and 6 delete all three lines.
            Assert.Equal(quedan, Leer("SELECT txtCodigoLabel FROM LineasAlbaran WHERE txtCodigoCliente = 1 AND intCodigoArticulo = 10 ORDER BY rowid"))
            ' After the reload there is one grid row per remaining line: "" splits into zero
            ' entries and "L1,L2DTO" into two.
            Assert.Equal(quedan.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Length, Lista(pantalla).Rows.Count)
            ' The customer 2 line and the article 11 line must survive every case, so the delete
            ' never reaches another customer or another type.
            Assert.Equal("2", Leer("SELECT COUNT(*) FROM LineasAlbaran WHERE txtCodigoCliente = 2 OR intCodigoArticulo = 11"))
        End Using
    End Sub

    <Fact>
    Public Sub NoDeletesNothing()
        Using pantalla As frm_ProdConDescuento = Abrir(0, permisos)
            pantalla.gridPromosDescuentos.Rows(0).Cells("Sel.").Value = True
            Responder(DialogResult.No, AddressOf pantalla.cmdEliminar.PerformClick)
            ' Five is the whole seed, so answering No leaves every row in the table.
            Assert.Equal("5", Leer("SELECT COUNT(*) FROM LineasAlbaran"))
            Assert.Equal(3, pantalla.gridPromosDescuentos.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ModifyShowsTheMarkedRowsAndCancelReturns()
        Using pantalla As frm_ProdConDescuento = Abrir(0, permisos)
            pantalla.gridPromosDescuentos.Rows(1).Cells("Sel.").Value = True
            pantalla.cmdModificar.PerformClick()
            Assert.True(pantalla.frModificar.Visible)
            Assert.False(pantalla.fr_botones.Visible)
            Assert.Equal(1, pantalla.gridSeleccionados.Rows.Count)
            ' The product id is compared as a boxed Long, so the cell must hold an Int64 and not
            ' an Integer.
            Assert.Equal(10L, pantalla.gridSeleccionados.Rows(0).Cells("Id. producto").Value)
            Assert.Equal("", pantalla.txtDescuentoMod.Text)
            pantalla.cmdCancelarMod.PerformClick()
            Assert.False(pantalla.frModificar.Visible)
            Assert.True(pantalla.fr_botones.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ButtonsFollowThePermissions()
        Using sin As frm_ProdConDescuento = Abrir(0), con As frm_ProdConDescuento = Abrir(0, permisos)
            Assert.False(sin.cmdEliminar.Visible Or sin.cmdModificar.Visible)
            Assert.True(con.cmdEliminar.Visible And con.cmdModificar.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        ' There is no Using here because the exit button itself must dispose the form.
        Dim pantalla As frm_ProdConDescuento = Abrir(0)
        pantalla.cmd_Salir.PerformClick()
        Assert.True(pantalla.IsDisposed)
    End Sub

    <Fact>
    Public Sub ResizeKeepsTheModifyPanelCentred()
        Using pantalla As frm_ProdConDescuento = Abrir(0)
            pantalla.Width += 200
            ' Both sides use integer division; for example, if frHijo were 800 wide and the panel
            ' 300 wide, Left would have to be 250, since 800 \ 2 = 250 + 300 \ 2.
            Assert.Equal(pantalla.frHijo.Width \ 2, pantalla.frModificar.Left + pantalla.frModificar.Width \ 2)
        End Using
    End Sub

End Class
