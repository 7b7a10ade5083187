''' <summary>Saving a discount promotion. The store's table and insert text are hidden ([6580]).</summary>
Public Class FrmAltaPromoDescuentoTests

    ''' <summary>Types the rows, accepts, and gives the codes left in the table.</summary>
    Private Function Guardar(ByVal codigoConcedido As String, ByVal ParamArray filas()() As Object) As String
        BaseLocal.Nueva("CREATE TABLE [6580] (Codigo TEXT, Producto TEXT)", "INSERT INTO [6580] VALUES ('1', 'P1'), ('2', 'P2'), ('3', 'P3')")
        If codigoConcedido <> "" Then Helpers.AppContext.AllowedCodes.Add(codigoConcedido)
        Helpers.AppContext.AllowedIds.Add(1)
        Using pantalla As New FrmAltaPromoDescuento()
            pantalla.Show()
            For Each fila As Object() In filas
                pantalla.gridSeleccionados.Rows.Add(fila)
            Next
            pantalla.cmdAceptarDescuento.PerformClick()
        End Using
        Return Leer("SELECT Codigo FROM [6580] ORDER BY Codigo")
    End Function

    <Fact>
    Public Sub AcceptDeletesEachTypedRowByItsCode()
        Assert.Equal("3", Guardar("", {"1", "P1", 5}, {"2", "P2", 0}))
    End Sub

    <Fact>
    Public Sub GrantedCodeDeletesAnAllowedProductByCodeAndProductAndAnotherByCode()
        ' The condition on code and product is hidden text: it matches no record here.
        Assert.Equal("1,3", Guardar("Bco/Rojo", {"1", "P1", 5}, {"2", "P2", 5}))
    End Sub

End Class
