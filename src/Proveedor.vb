''' <summary>
''' Holds five string values that are set once through the constructor and exposed only through
''' read-only properties, so an instance cannot change after it is built.
''' </summary>
Public Class Proveedor
    Dim _codigo As String
    Dim _nombre As String
    Dim _imagen As String
    Dim _color As String
    Dim _codigoCliente As String

    ''' <summary>
    ''' Arguments are stored in parameter order without validation, so Nothing or empty strings pass
    ''' straight through to the matching properties.
    ''' </summary>
    Public Sub New(ByVal cod As String, ByVal nombre As String, ByVal imagen As String, ByVal color As String, ByVal codigocliente As String)
        _codigo = cod
        _nombre = nombre
        _imagen = imagen
        _color = color
        _codigoCliente = codigocliente
    End Sub

    Public ReadOnly Property codigo() As String
        Get
            Return _codigo
        End Get
    End Property

    Public ReadOnly Property nombre() As String
        Get
            Return _nombre
        End Get
    End Property

    Public ReadOnly Property imagen() As String
        Get
            Return _imagen
        End Get
    End Property

    Public ReadOnly Property color() As String
        Get
            Return _color
        End Get
    End Property

    Public ReadOnly Property codigoCliente() As String
        Get
            Return _codigoCliente
        End Get
    End Property
End Class
