' Stand-in for the outside library Utilidades: the local database store, the colourer and the
' translator, working on the local SQLite database (tables Colores and Traducciones of
' src/Esquema.sql). Only the members that the screens call.
Namespace Utilidades

    Friend Module Sql
        ''' <summary>Runs consulta on conexion with valores as @p0, @p1...; returns the rows read.</summary>
        Friend Function Ejecutar(ByVal conexion As IDbConnection, ByVal consulta As String, ByVal ParamArray valores() As Object) As DataTable
            Using comando As IDbCommand = conexion.CreateCommand()
                comando.CommandText = consulta
                For i As Integer = 0 To valores.Length - 1
                    Dim parametro As IDbDataParameter = comando.CreateParameter()
                    parametro.ParameterName = "@p" & i
                    parametro.Value = valores(i)
                    comando.Parameters.Add(parametro)
                Next
                Dim tabla As New DataTable
                Using lector As IDataReader = comando.ExecuteReader()
                    tabla.Load(lector)
                End Using
                Return tabla
            End Using
        End Function

        Friend Function Leer(ByVal conexion As IDbConnection, ByVal consulta As String, ByVal valor As Object) As String
            Dim tabla As DataTable = Ejecutar(conexion, consulta, valor)
            If tabla.Rows.Count = 0 Then Return Nothing
            Return tabla.Rows(0)(0).ToString()
        End Function
    End Module

    ''' <summary>The local database, opened for each call from its connection string.</summary>
    Public Class ConexionBD
        Private ReadOnly cadena As String

        Public Sub New(ByVal cadenaConexion As String)
            cadena = cadenaConexion
        End Sub

        ''' <summary>Deletes the rows of tabla that meet condicion; False when SQLite refuses it.</summary>
        Public Function Delete_BD_Local(ByVal tabla As String, ByVal detalle As String, ByVal clave As String, ByVal condicion As String) As Boolean
            Return Intentar("DELETE FROM " & tabla & " WHERE " & condicion)
        End Function

        ''' <summary>Inserts consulta (columns and values) into tabla; False when SQLite refuses it.</summary>
        Public Function Insert_BD_Local(ByVal tabla As String, ByVal consulta As String, ByVal detalle As String, ByVal clave As String, ByVal extra As String) As Boolean
            Return Intentar("INSERT INTO " & tabla & " " & consulta)
        End Function

        ''' <summary>Reads the rows of consulta, with valores as @p0, @p1...</summary>
        Public Function Select_BD_Local(ByVal consulta As String, ByVal ParamArray valores() As Object) As DataTable
            Using conexion As New SqliteConnection(cadena)
                conexion.Open()
                Return Ejecutar(conexion, consulta, valores)
            End Using
        End Function

        Private Function Intentar(ByVal consulta As String) As Boolean
            Try
                Select_BD_Local(consulta)
                Return True
            Catch ex As SqliteException
                Return False
            End Try
        End Function
    End Class

    ''' <summary>Paints a form with the colour stored for its key in Colores.</summary>
    Public Class Colorear
        Private ReadOnly conexion As IDbConnection
        Private ReadOnly clave As String

        Public Sub New(ByVal conexion As IDbConnection, ByVal a As Object, ByVal b As Object, ByVal clave As String)
            Me.New(conexion, a, clave)
        End Sub

        Public Sub New(ByVal conexion As IDbConnection, ByVal a As Object, ByVal clave As String)
            Me.conexion = conexion
            Me.clave = clave
        End Sub

        ''' <summary>Leaves the form as it is when no colour is stored for the key.</summary>
        Public Sub ColorearFormulario(ByVal formulario As Form)
            Dim color As String = Leer(conexion, "SELECT color FROM Colores WHERE clave = @p0", clave)
            If color IsNot Nothing Then formulario.BackColor = ColorTranslator.FromHtml(color)
        End Sub
    End Class

    ''' <summary>Replaces each control's text that has a translation in Traducciones.</summary>
    Public Class Idiomas
        Public Sub TraducirFormulario(ByVal conexion As IDbConnection, ByVal formulario As Control)
            Dim texto As String = Leer(conexion, "SELECT traduccion FROM Traducciones WHERE texto = @p0", formulario.Text)
            If texto IsNot Nothing Then formulario.Text = texto
            For Each control As Control In formulario.Controls
                TraducirFormulario(conexion, control)
            Next
        End Sub
    End Class

End Namespace
