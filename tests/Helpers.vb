Imports System.Reflection
Imports TORTERIO_SpatialClasses

''' <summary>Drives UCOracle as the example hosts it, closes its message boxes and reads the stand-in server.</summary>
Public Module Helpers

    Public Function Host() As HostForm
        Dim F As New HostForm
        F.Show()
        Application.DoEvents()
        Return F
    End Function

    Public Function Find(Of T As Control)(F As HostForm, Name As String) As T
        Return DirectCast(F.OracleControl.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>Clicks a button, hidden ones too, as its Click event.</summary>
    Public Sub Click(F As HostForm, Name As String)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Find(Of Button)(F, Name), {EventArgs.Empty})
    End Sub

    ''' <summary>Runs the action and gives "caption: text" of each message box it showed, closing them.</summary>
    Public Function Boxes(Action As Action) As List(Of String)
        Dim Seen As New List(Of String)
        Using T As New Timer With {.Interval = 50}
            AddHandler T.Tick, Sub()
                                   For Each B As Form In Application.OpenForms.Cast(Of Form).Where(Function(X) X.GetType.Name = "MessageBoxForm").ToList()
                                       Seen.Add(B.Text & ": " & B.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(B))
                                       B.Close()
                                   Next
                               End Sub
            T.Start()
            Action()
        End Using
        Return Seen
    End Function

    Public Sub SetLogin(F As HostForm, TNS As String, User As String, Password As String)
        Find(Of TextBox)(F, "TXT_TNSName").Text = TNS
        Find(Of TextBox)(F, "txtUserName").Text = User
        Find(Of TextBox)(F, "txtPassword").Text = Password
    End Sub

    ''' <summary>A host whose saved login (Speichern) is the stand-in's user.</summary>
    Public Function LoggedInHost() As HostForm
        Dim F As HostForm = Host()
        SetLogin(F, "localhost", "TORTERIO_Test", "aaa")
        Click(F, "cmdSaveSettings")
        Return F
    End Function

    ''' <summary>The stand-in user's schema, for reading what was written.</summary>
    Public Function Db() As ISHSQLDB
        Dim D As New ISHSQLDB("localhost", "TORTERIO_Test", "aaa")
        D.init(True)
        Return D
    End Function

    ''' <summary>Drops every table, view and sequence of the schema and empties the geometry metadata.</summary>
    Public Sub ResetSchema()
        Dim D As ISHSQLDB = Db()
        For Each R As DataRow In D.RunQuery("SELECT TABLE_NAME, TABLE_TYPE FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA = 'TORTERIO_Test' AND TABLE_NAME <> 'USER_SDO_GEOM_METADATA'").Rows
            D.RunNonQuery("DROP " & If(R(1) = "VIEW", "VIEW", If(R(1) = "SEQUENCE", "SEQUENCE", "TABLE")) & " " & R(0))
        Next
        D.RunNonQuery("DELETE FROM USER_SDO_GEOM_METADATA")
        D.close()
    End Sub

    Public Function Query(SQL As String) As DataTable
        Dim D As ISHSQLDB = Db()
        Query = D.RunQuery(SQL)
        D.close()
    End Function

    ' The first column of the query's rows, as text.
    Public Function Column(SQL As String) As String()
        Return Query(SQL).Rows.Cast(Of DataRow).Select(Function(R) R(0).ToString).ToArray()
    End Function

End Module
