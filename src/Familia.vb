''' <summary>
''' Stores the code, name, image and color passed to the constructor and exposes them through
''' read-only properties, along with menu, price and tax values. No member shown here changes a
''' value after construction.
''' </summary>
Public Class Familia

    Private cod As String
    Private m_nombre As String
    Private m_imagen As String
    Private m_color As String
    Private m_menu As Boolean
    Private m_precio As Double
    Private m_impuesto As Double
    ''' <summary>
    ''' Arguments are stored as given with no checks, so null or empty strings reach the properties
    ''' unchanged.
    ''' </summary>
    Sub New(ByVal cod As String, ByVal nombre As String, ByVal imagen As String, ByVal color As String)
        ' Me is needed because the parameter cod has the same name as the field.
        Me.cod = cod
        Me.m_nombre = nombre
        Me.m_imagen = imagen
        Me.m_color = color
    End Sub

    ReadOnly Property impuesto As Double
        Get
            Return m_impuesto
        End Get
    End Property

    ReadOnly Property menu As Boolean
        Get
            Return m_menu
        End Get
    End Property


    ReadOnly Property precio As Double
        Get
            Return m_precio
        End Get
    End Property

    ReadOnly Property codigo As String
        Get
            Return cod
        End Get
    End Property

    ReadOnly Property nombre As String
        Get
            Return m_nombre
        End Get
    End Property

    ReadOnly Property imagen As String
        Get
            Return m_imagen
        End Get
    End Property

    ReadOnly Property color As String
        Get
            Return m_color
        End Get
    End Property
End Class
