''' <summary>The four entry screens open in the user's colours, size and language.</summary>
Public Class PantallasAltaTests

    ''' <summary>Opens the screen on a database with a colour for clave and a translation of texto.</summary>
    Private Function Abrir(ByVal pantalla As String, ByVal clave As String, ByVal texto As String, ByVal idioma As String, ByVal usuario As String) As Form
        ' Every case gets the same colour #778899 and the same translation 'Traducido', so the
        ' theories can assert fixed values whatever screen is opened.
        BaseLocal.Nueva("INSERT INTO Colores VALUES ('" & clave & "', '#778899')", "INSERT INTO Traducciones VALUES ('" & texto & "', 'Traducido')")
        Helpers.AppContext.Idioma = idioma
        Helpers.AppContext.Usuario = usuario
        ' The type is looked up by name under namespace Promociones in the assembly that holds
        ' frmAltaVale, and that lookup is case-sensitive, so pantalla must match the class name
        ' exactly (for example the lower-case f of frmAltaServPromoDescuento); an unknown name
        ' gives Nothing and CreateInstance throws.
        Dim formulario As Form = Activator.CreateInstance(GetType(frmAltaVale).Assembly.GetType("Promociones." & pantalla))
        formulario.Show()
        Return formulario
    End Function

    ''' <summary>
    ''' Collects the text of a control and then of all its descendants, depth first, each followed
    ''' by "|", so a form titled "A" with one child "B" gives "A|B|".
    ''' </summary>
    Private Function Textos(ByVal control As Control) As String
        Return control.Text & "|" & String.Concat(control.Controls.Cast(Of Control).Select(AddressOf Textos))
    End Function

    <Theory>
    <InlineData("FrmAltaPromoRegalo", "Promociones[146]Promociones.FrmAltaPromoRegalo", "Promociones de regalo")>
    <InlineData("FrmAltaServPromoRegalo", "Promociones[146]Promociones.FrmAltaServPromoRegalo", "Regalos de servicios")>
    <InlineData("frmAltaServPromoDescuento", "Promociones[146]Promociones.frmAltaServPromoDescuento", "Descuentos de servicios")>
    <InlineData("frmAltaServPromoDescuento", "Promociones[146]Promociones.frmAltaServPromoDescuento", "Aceptar")>
    <InlineData("frmAltaVale", "PromocionesfrmAltaValesPromociones.frmAltaVale", "Vales")>
    Public Sub OpensPaintedAndTranslated(ByVal pantalla As String, ByVal clave As String, ByVal texto As String)
        Using formulario As Form = Abrir(pantalla, clave, texto, "ENG", "CAJERO")
            ' Colours are compared as ARGB integers, so only the channel values count and not how
            ' the Color was created.
            Assert.Equal(Color.FromArgb(&H77, &H88, &H99).ToArgb(), formulario.BackColor.ToArgb())
            ' The leading "|" lets the form's own text match as well as any child's, and the bars
            ' on both sides keep a text that merely contains "Traducido" from matching.
            Assert.Contains("|Traducido|", "|" & Textos(formulario))
        End Using
    End Sub

    <Theory>
    <InlineData("FrmAltaPromoRegalo", "Promociones de regalo", "[149]", "CAJERO")>
    <InlineData("FrmAltaServPromoRegalo", "Regalos de servicios", "[149]", "CAJERO")>
    <InlineData("frmAltaServPromoDescuento", "Descuentos de servicios", "[149]", "CAJERO")>
    <InlineData("frmAltaVale", "Vales", "ENG", "ADMINISTRADOR")>
    Public Sub TheUntranslatedLanguageOrTheAdministratorKeepsTheText(ByVal pantalla As String, ByVal texto As String, ByVal idioma As String, ByVal usuario As String)
        ' An empty clave gives no colour row for the screen's key; the case only checks that texto
        ' stays untranslated for the given language or user.
        Using formulario As Form = Abrir(pantalla, "", texto, idioma, usuario)
            Assert.Contains("|" & texto & "|", "|" & Textos(formulario))
        End Using
    End Sub

End Class
