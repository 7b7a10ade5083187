' Stand-in for the outside library PanelTactil: the screen-size helper works for real; the panel
' and its object are declared by the screens and have no member called.
Namespace PanelTactil

    Public Class PTactil
        ''' <summary>Gives the working area of the screen.</summary>
        Public Sub ObtenerDimensiones(ByRef ancho As Integer, ByRef alto As Integer)
            ancho = Screen.PrimaryScreen.WorkingArea.Width
            alto = Screen.PrimaryScreen.WorkingArea.Height
        End Sub

        ''' <summary>Scales the form and its controls from (ancho, alto) to the new size when escalar is True.</summary>
        Public Sub CambiarTamaño(ByVal formulario As Form, ByVal ancho As Integer, ByVal alto As Integer, ByVal anchoNuevo As Integer, ByVal altoNuevo As Integer, ByVal escalar As Boolean)
            If escalar Then formulario.Scale(New SizeF(anchoNuevo / ancho, altoNuevo / alto))
        End Sub
    End Class

    Public Class PanelTactil
        Inherits Panel
    End Class

    Public Class ObjetoPanel
    End Class

End Namespace
