Imports System.Reflection

Public Class TablesTests

    ''' <summary>
    ''' Leaves out USER_SDO_GEOM_METADATA, the table ResetSchema keeps.
    ''' </summary>
    Private Shared Function Schema(Type As String) As String()
        Return Column("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA = 'TORTERIO_Test' AND TABLE_TYPE = '" & Type & "' AND TABLE_NAME <> 'USER_SDO_GEOM_METADATA' ORDER BY 1")
    End Function

    <Fact>
    Public Sub BuildStructureCreatesTablesSequencesMetadataAndIndexes()
        ResetSchema()
        Using F As HostForm = LoggedInHost()
            Assert.Equal({"Structure created: Structure Successfull created!"}, Boxes(Sub() Click(F, "cmdBuildStructure")))
            Assert.Equal({"T_ANNOTATIONS", "T_GEOMS", "T_THEMES"}, Schema("BASE TABLE"))
            ' Two sequences, from which the triggers number geometries and annotations.
            Assert.Equal(2, Schema("SEQUENCE").Length)
            Assert.Equal({"T_ANNOTATIONS.F_SDOGEOMETRY", "T_GEOMS.F_SDOGEOMETRY"}, Column("SELECT TABLE_NAME || '.' || COLUMN_NAME FROM USER_SDO_GEOM_METADATA ORDER BY 1"))
            ' The spatial indexes exist as plain indexes named with the suffix _INDX.
            Assert.Equal({"T_ANNOTATIONS_INDX", "T_GEOMS_INDX"}, Column("SELECT INDEX_NAME FROM INFORMATION_SCHEMA.STATISTICS WHERE TABLE_SCHEMA = 'TORTERIO_Test' AND INDEX_NAME LIKE '%INDX' ORDER BY 1"))
            ' the triggers number geometries and annotations from their sequences
            Dim D = Db()
            ' And, unlike AndAlso, evaluates both sides, so both inserts run even if the first
            ' fails.
            Assert.True(D.RunNonQuery("INSERT INTO T_GEOMS (F_EXT_ID) VALUES (7)") And D.RunNonQuery("INSERT INTO T_ANNOTATIONS (F_EXT_ID) VALUES (8)"))
            ' Each table holds one row, so the join yields one line with both first numbers.
            Assert.Equal("1 1", D.RunQuery("SELECT G.F_GEOM_ID || ' ' || A.F_ANN_ID FROM T_GEOMS G, T_ANNOTATIONS A").Rows(0)(0))
            D.close()

            ' a second click finds the tables
            Assert.Equal({"Structure created: Structure Successfull created!"}, Boxes(Sub() Click(F, "cmdBuildStructure")))
            ' The second build adds no metadata rows: still one per geometry column.
            Assert.Equal(2, Column("SELECT TABLE_NAME FROM USER_SDO_GEOM_METADATA").Length)

            SetLogin(F, "localhost", "TORTERIO_Test", "wrong")
            ' A wrong password shows only the connection error box.
            Assert.Equal({"Connection could not be opened!: Connection could not be opened! Structure couldn't be created!"}, Boxes(Sub() Click(F, "cmdBuildStructure")))
        End Using
    End Sub

    <Fact>
    Public Sub EmptyTablesDeletesAllRows()
        ResetSchema()
        Using F As HostForm = LoggedInHost()
            Boxes(Sub() Click(F, "cmdBuildStructure"))
            Dim D = Db()
            D.RunNonQuery("INSERT INTO T_THEMES (F_THEME_ID) VALUES (1)")
            D.RunNonQuery("INSERT INTO T_GEOMS (F_THEME_ID) VALUES (1)")
            D.RunNonQuery("INSERT INTO T_ANNOTATIONS (F_THEME_ID) VALUES (1)")
            ' Ctrl+Shift+Q in the version box shows the button
            Dim Version = Find(Of TextBox)(F, "txtVersion")
            ' Calls the protected OnKeyDown directly through reflection, the same way the Click
            ' helper calls OnClick.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Version, {New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.Q)})
            Dim EmptyTables = Find(Of Button)(F, "cmdEmptyTables")
            Assert.True(EmptyTables.Visible)
            EmptyTables.PerformClick()
            Assert.Equal("0 0 0", D.RunQuery("SELECT (SELECT count(*) FROM T_THEMES) || ' ' || (SELECT count(*) FROM T_GEOMS) || ' ' || (SELECT count(*) FROM T_ANNOTATIONS) FROM dual").Rows(0)(0))
            D.close()
        End Using
    End Sub
End Class
