Imports System.Data.OleDb
Imports Helpers
Imports Utilidades


Partial Public Class frm_ProdConDescuento
    Inherits System.Windows.Forms.Form



    Private Sub ApplyStateVisibility(sender As Object, e As EventArgs)
        ' A mode matching no case leaves both buttons and all grids unchanged.
        Select Case _tipoPromocion
            Case TiposPromocion.descuentos
                Dim lFila As DataGridViewRow
                For Each lFila In gridPromosDescuentos.Rows
                    lFila.Cells(ColPromosDescuento_ID.Index).Value = (permEliminarPrDe)
                Next

                ' Only this mode sets cmdModificar's visibility; every other mode leaves it as it
                ' already was.
                cmdEliminar.Visible = permEliminarPrDe
                cmdModificar.Visible = permModificarPrDe
            Case TiposPromocion.regalos
                Dim lFila As DataGridViewRow
                For Each lFila In gridPromosRegalos.Rows
                    lFila.Cells(ColPromosRegalos_ID.Index).Value = (permEliminarPrRe)
                Next

                cmdEliminar.Visible = permEliminarPrRe
            Case TiposPromocion.vales
                Dim lFila As DataGridViewRow
                For Each lFila In gridVales.Rows
                    lFila.Cells(ColVales_ID.Index).Value = (permEliminarPrVa)
                Next

                cmdEliminar.Visible = permEliminarPrVa
            ' Productos and Combinados share the discount grid and differ only in which delete
            ' permission they apply.
            Case TiposPromocion.Productos
                Dim lFila As DataGridViewRow
                For Each lFila In gridPromosDescuentos.Rows
                    lFila.Cells(ColPromosDescuento_ID.Index).Value = (permEliminarPrPd)
                Next

                cmdEliminar.Visible = permEliminarPrPd
            Case TiposPromocion.Combinados
                Dim lFila As DataGridViewRow
                For Each lFila In gridPromosDescuentos.Rows
                    lFila.Cells(ColPromosDescuento_ID.Index).Value = (permEliminarPrCo)
                Next

                cmdEliminar.Visible = permEliminarPrCo
        End Select
    End Sub

    '*******************************
    'evento tick que controla cuando han cargado todos los productos del año
    '***************************************
    Private Sub OnTick(sender As Object, e As EventArgs)
        'cada vez que se ejecute el bucle incrementa el contador una unidad
        _contadorTicks += 1
        ' Set on every tick, so it stays True once the first tick has run.
        _tickEjecutado = True

        comprobarCargaCompleta()
    End Sub

    '***************************
    '	Lanza el formulario principal
    '***************************************
    '	Comprueba el idioma
    '***************************************
    Public Overloads Sub lanzarPrincipal()


        ' Runs before cambiarTamañoForm is used below.
        CargarDimensiones()

        'cargamos el tamaño del form y de los objetos
        AppContext.Colorear = New Colorear(Conexion, Usuario, tema, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "" & Me.GetType().ToString())
        AppContext.Colorear.ColorearFormulario(Me)


        cambiarTamañoForm.ObtenerDimensiones(_ancho, _alto)
        cambiarTamañoForm.CambiarTamaño(Me, MyBase.Width, MyBase.Height, _ancho, _alto, varConfiguracion)

        ' After resizing, the values read from cambiarTamañoForm are replaced by the form's resulting
        ' size.
        _ancho = MyBase.Width
        _alto = MyBase.Height

        ' Runs last, so it acts on the controls after they are coloured and resized.
        ApplyTranslation()


    End Sub

    '***************************
    '	Carga el idioma
    '***************************************
    '	Controla si cambia el idioma en ese caso cambiamos los labels
    '	sino no
    '***************************************
    Private Sub ApplyTranslation()

        ' Any language code other than "ESP" triggers translation, so Spanish is the untranslated
        ' default.
        If (Idioma <> "ESP") Then
            Traductor = New Idiomas()
            Traductor.TraducirFormulario(Conexion, Me)

        End If


    End Sub


End Class
