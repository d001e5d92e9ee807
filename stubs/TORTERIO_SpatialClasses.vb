' Stand-in for the Oracle server and the maker's TORTERIO_SpatialClasses: ISHSQLDB runs the
' statements on MariaDB in its Oracle mode through MySqlConnector (oracle-standin/ sets the server
' up). It rewrites only what MariaDB lacks: SELECT top(n), the column type MDSYS.SDO_GEOMETRY
' (kept as its constructor text) and the spatial index.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace TORTERIO_SpatialClasses

    Public Class TORTERIOParameter
        Public Property Name As String
        Public Property value As Object

        Public Sub New(Name As String, value As Object)
            Me.Name = Name
            Me.value = value
        End Sub
    End Class

    Public Class ISHSQLDB
        Private ReadOnly ConnectionString As String
        Private Conn As MySqlConnection

        ''' <summary>The TNS name is the server's host; the user's database is its schema, as in Oracle.</summary>
        Public Sub New(TNSName As String, UserName As String, Password As String)
            ConnectionString = New MySqlConnectionStringBuilder With {.Server = TNSName, .UserID = UserName, .Password = Password, .Database = UserName}.ConnectionString
        End Sub

        ''' <summary>Opens the connection in Oracle mode; throws on failure.</summary>
        Public Sub init(Optional OpenNow As Boolean = True)
            If Not OpenNow Then Exit Sub
            If Conn IsNot Nothing Then Conn.Dispose()
            Conn = New MySqlConnection(ConnectionString)
            Conn.Open()
            Call New MySqlCommand("SET sql_mode='ORACLE,EMPTY_STRING_IS_NULL'", Conn).ExecuteNonQuery()
        End Sub

        Public ReadOnly Property Connected As Boolean
            Get
                Return Conn IsNot Nothing AndAlso Conn.State = ConnectionState.Open
            End Get
        End Property

        Public Sub close()
            If Conn IsNot Nothing Then Conn.Close()
        End Sub

        ''' <summary>False on an error.</summary>
        Public Function RunNonQuery(SQL As String) As Boolean
            Try
                Call New MySqlCommand(Translate(SQL), Conn).ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Nothing on an error.</summary>
        Public Function RunQuery(SQL As String) As DataTable
            Try
                Dim DT As New DataTable
                Using R = New MySqlCommand(Translate(SQL), Conn).ExecuteReader()
                    DT.Load(R)
                End Using
                Return DT
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>Runs the statement with its parameters, a geometry going in as its constructor text; throws on an error.</summary>
        Public Sub SaveGeom(SQL As String, Params As List(Of TORTERIOParameter))
            Dim Cmd As New MySqlCommand(Translate(SQL), Conn)
            For Each P As TORTERIOParameter In Params
                Cmd.Parameters.AddWithValue(P.Name, If(TypeOf P.value Is Geo.TORTERIOSpatialGeom, P.value.ToString, P.value))
            Next
            Cmd.ExecuteNonQuery()
        End Sub

        Private Shared Function Translate(SQL As String) As String
            SQL = Regex.Replace(SQL, "\bSELECT\s+top\s*\(\s*\d+\s*\)", "SELECT", RegexOptions.IgnoreCase)
            SQL = Regex.Replace(SQL, "\bMDSYS\.SDO_GEOMETRY\b(?!\s*\()", "LONGTEXT", RegexOptions.IgnoreCase)
            Return Regex.Replace(SQL, "CREATE\s+INDEX\s+(?:\w+\.)?(\w+)\s+ON\s+([\w.]+)\s*\(\s*(\w+)\s*\)\s*INDEXTYPE\s+is\s+MDSYS\.SPATIAL_INDEX.*", "CREATE INDEX $1 ON $2($3(100))", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function
    End Class

End Namespace

Namespace TORTERIO_SpatialClasses.Geo

    Public Class SpatialPoint
        Public Property X As Double
        Public Property Y As Double

        Public Sub New(X As Double, Y As Double)
            Me.X = X
            Me.Y = Y
        End Sub
    End Class

    Public Class TORTERIOSpatialGeom
        Public Property SDO_gtype As Integer
        Public Property ElemArray As Decimal()
        Public Property OrdinatesArray As Decimal()
        Public Property pnts As List(Of SpatialPoint)
        Public Property ChildPnts As List(Of List(Of SpatialPoint))

        ''' <summary>The SDO_GEOMETRY constructor text: gtype, element info and ordinates.</summary>
        Public Overrides Function ToString() As String
            Return String.Format(CultureInfo.InvariantCulture, "MDSYS.SDO_GEOMETRY({0}, NULL, NULL, MDSYS.SDO_ELEM_INFO_ARRAY({1}), MDSYS.SDO_ORDINATE_ARRAY({2}))",
                                 SDO_gtype, String.Join(", ", ElemArray.Select(Function(D) D.ToString(CultureInfo.InvariantCulture))), String.Join(", ", OrdinatesArray.Select(Function(D) D.ToString(CultureInfo.InvariantCulture))))
        End Function
    End Class

End Namespace
