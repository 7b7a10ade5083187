''' <summary>The list of one type of service promotions of the current customer (1).</summary>
Public Class frm_ServConDescuentoTests

    Private Function Abrir(ByVal tipo As Integer, ByVal presentacion As Integer, ByVal ParamArray sentencias() As String) As frm_ServConDescuento
        ' The caller's statements run before the seed, so a test can change Parametros first. Of
        ' the four lines, only articles 20 and 21 are customer 1 with type 2: 22 belongs to
        ' customer 2 and 23 has type 0.
        BaseLocal.Nueva(sentencias.Concat({"INSERT INTO LineasAlbaran (txtCodigoCliente, intCodigoArticulo, txtNombre, tipoPromocion) VALUES (1, 20, 'Corte', 2), (1, 21, 'Tinte', 2), (2, 22, 'Peinado', 2), (1, 23, 'Lavado', 0)",
                                           "INSERT INTO Colores VALUES ('Promociones', '#445566')"}).ToArray())
        ' conf_TipoPresentacion is shared state and must be set before the screen is constructed.
        Helpers.ClsGlobalModulos.conf_TipoPresentacion = presentacion
        Dim pantalla As New frm_ServConDescuento(tipo, "Servicios")
        pantalla.Show()
        Return pantalla
    End Function

    <Fact>
    Public Sub OpensColouredAndTranslatedWithTheTypeGridFilled()
        ' Clearing the translator first means NotNull proves that opening the screen created one.
        Helpers.AppContext.Traductor = Nothing
        Using pantalla As frm_ServConDescuento = Abrir(2, 0)
            Assert.True(pantalla.gridVales.Visible And pantalla.frHijo.Visible And pantalla.fr_botones.Visible)
            Assert.False(pantalla.gridPromosDescuentos.Visible Or pantalla.gridPromosRegalos.Visible)
            ' The values go through CLng, so the comparison holds whether the cells store Integer
            ' or Long, and the order 20 then 21 must match.
            Assert.Equal({20L, 21L}, pantalla.gridVales.Rows.Cast(Of DataGridViewRow).Select(Function(fila) CLng(fila.Cells("Id. producto").Value)))
            Assert.Equal("Servicios", pantalla.lblTitulo.Text)
            Assert.Equal(Color.FromArgb(&H44, &H55, &H66).ToArgb(), pantalla.BackColor.ToArgb())
            Assert.NotNull(Helpers.AppContext.Traductor)
        End Using
    End Sub

    <Fact>
    Public Sub ParametersAtZeroHideTheirPanels()
        ' Setting every Parametros valor to '0' is what hides both panels.
        Using pantalla As frm_ServConDescuento = Abrir(0, 0, "UPDATE Parametros SET valor = '0'")
            Assert.False(pantalla.frHijo.Visible Or pantalla.fr_botones.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TheUntranslatedPresentationMakesNoTranslator()
        Helpers.AppContext.Traductor = Nothing
        ' With gbl_NoSeTraduce as the presentation, opening leaves the cleared translator as
        ' Nothing.
        Using pantalla As frm_ServConDescuento = Abrir(0, Helpers.ClsGlobalModulos.gbl_NoSeTraduce)
            Assert.Null(Helpers.AppContext.Traductor)
        End Using
    End Sub

End Class
