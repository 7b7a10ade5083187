' Stand-in for the outside library BotonAyuda: the help button, declared by the screens; no member
' of its own is called.
Namespace BotonAyuda

    Public Class BotonAyuda
        Inherits Button
    End Class

End Namespace
