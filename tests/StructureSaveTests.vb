Public Class StructureSaveTests

    Private Shared Function Columns() As String()
        Return Column("SELECT COLUMN_NAME || ' ' || DATA_TYPE || ' ' || CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'T_OOCSTRUCTURE' ORDER BY ORDINAL_POSITION")
    End Function

    <Fact>
    Public Sub SaveWritesTheObjectStructureAndAddsNewColumns()
        ResetSchema()
        Using F As HostForm = LoggedInHost()
            Assert.Empty(Boxes(Sub() Click(F, "CMD_OOCObjectsTreeToTable_SAVE")))
            ' F_ID is added ahead of the config's columns. The Integer F_THEME_ID lands as double
            ' with no length. F_NAME keeps its MaxLength 50, and F_GROUP, which sets none, gets
            ' 200.
            Assert.Equal({"F_ID double ", "F_THEME_ID double ", "F_NAME varchar 50", "F_GROUP varchar 200"}, Columns())
            ' Every row gets F_ID 0.
            Assert.Equal({"0 1 Grundstücke Kataster", "0 2 Grenzpunkte Kataster", "0 3 Wege Topographie"}, Column("SELECT F_ID || ' ' || F_THEME_ID || ' ' || F_NAME || ' ' || F_GROUP FROM T_OOCSTRUCTURE ORDER BY F_THEME_ID"))

            ' a second save with one more column adds it and replaces the rows
            Dim Tree As DataTable = F.OracleControl.OOCConfigData.getOOCConfigTable("OOCObjectTreeToTable")
            ' The new column's MaxLength 30 shows up as varchar 30.
            Tree.Columns.Add("F_LAYER", GetType(String)).MaxLength = 30
            ' With Wege removed, only two rows remain after the second save, so rows are replaced,
            ' not appended.
            Tree.Rows.RemoveAt(2)
            Tree.Rows(0)("F_LAYER") = "GST"
            Assert.Empty(Boxes(Sub() Click(F, "CMD_OOCObjectsTreeToTable_SAVE")))
            Assert.Equal("F_LAYER varchar 30", Columns().Last())
            ' Rows without a value for F_LAYER show nothing after the name.
            Assert.Equal({"1 Grundstücke GST", "2 Grenzpunkte "}, Column("SELECT F_THEME_ID || ' ' || F_NAME || ' ' || F_LAYER FROM T_OOCSTRUCTURE ORDER BY F_THEME_ID"))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutConfigTheErrorIsShownAndNothingWritten()
        ResetSchema()
        Using F As HostForm = LoggedInHost()
            Find(Of TextBox)(F, "TXT_OOCObjectsTreeToTable_QryName").Text = "NoSuchTable"
            ' An unknown query name shows no box and writes nothing.
            Assert.Empty(Boxes(Sub() Click(F, "CMD_OOCObjectsTreeToTable_SAVE")))
            F.OracleControl.OOCConfigData = Nothing
            Dim Shown = Boxes(Sub() Click(F, "CMD_OOCObjectsTreeToTable_SAVE"))
            Assert.Single(Shown)
            ' Only the critical message is shown, in the collected-messages box.
            Assert.StartsWith("Meldungen: Critical: Fehler bei Verbindung zu OOCConfigData", Shown(0))
            ' Neither click created T_OOCSTRUCTURE.
            Assert.Empty(Columns())
        End Using
    End Sub

End Class
