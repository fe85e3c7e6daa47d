' Stand-in for ADODB (ActiveX Data Objects over Access databases), which is not on this machine:
' only the members Dialog1 calls. The Data Source file is read as an XML DataSet, and
' "SELECT * FROM table [WHERE filter] [ORDER BY sort]" runs through DataTable.Select.
Imports System.Text.RegularExpressions

Namespace Global.ADODB

    Public Class Connection
        Public Property ConnectionString As String
        Friend Datos As DataSet

        Public Sub Open()
            Dim origen As Match = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            Datos = New DataSet()
            Datos.ReadXml(origen.Groups(1).Value.Trim())
        End Sub

        Public Sub Close()
            Datos = Nothing
        End Sub
    End Class

    Public Class Field
        Public Property Value As String
    End Class

    Public Class Recordset
        Public Property CursorType As Integer
        Public Property State As Integer
        Private filas() As DataRow = {}
        Private posicion As Integer

        Public Sub Open(ByVal sql As String, ByVal conexion As Connection)
            Dim consulta As Match = Regex.Match(sql, "^\s*SELECT\s+\*\s+FROM\s+(\w+)(?:\s+WHERE\s+(.+?))?(?:\s+ORDER\s+BY\s+(.+?))?\s*$", RegexOptions.IgnoreCase)
            If Not consulta.Success Then Throw New NotSupportedException(sql)
            filas = conexion.Datos.Tables(consulta.Groups(1).Value).Select(consulta.Groups(2).Value, consulta.Groups(3).Value)
            posicion = 0
            State = 1
        End Sub

        Public Sub Close()
            State = 0
        End Sub

        Public ReadOnly Property RecordCount As Integer
            Get
                Return filas.Length
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return posicion >= filas.Length
            End Get
        End Property

        Public Sub MoveNext()
            posicion += 1
        End Sub

        Public ReadOnly Property Fields(ByVal nombre As String) As Field
            Get
                Return New Field With {.Value = CStr(filas(posicion)(nombre))}
            End Get
        End Property
    End Class

End Namespace
