Imports System.IO
Imports TORTERIO.OOC.My

Public Class SaveTests

    ''' <summary>
    ''' Returns every box the save showed. Boxes closes them, so a save that shows a message does
    ''' not block the test.
    ''' </summary>
    Private Shared Function Save(F As HostForm) As List(Of String)
        Return Boxes(Sub() Click(F, "cmdSaveOracle"))
    End Function

    <Fact>
    Public Sub SaveWritesTheCheckedThemesWithGeometriesAnnotationsAndTheView()
        ResetSchema()
        Using F As HostForm = LoggedInHost()
            ' Writes T_OOCSTRUCTURE before the themes. The view checked at the end reports F_NAME,
            ' a column this table holds.
            Boxes(Sub() Click(F, "CMD_OOCObjectsTreeToTable_SAVE"))
            ' Themes 1 and 2 still get saved afterwards, so the entry unchecked here is Wege. Its
            ' arc reaching 120,80 therefore stays out of the extents.
            Find(Of CheckedListBox)(F, "lstThemes").SetItemChecked(1, False)
            ' Fourteen fixed-width digits compare as text in time order, which is what the InRange
            ' check further down relies on.
            Dim From As String = Format(Now, "yyyyMMddHHmmss")
            ' The hole is not counted as its own geometry: the parcel and the point make 2, and
            ' the label makes 1 annotation.
            Assert.Contains("2 Themen mit 2 Geometrien und 1 Annotations erfolgreich in Oracle geschrieben.", String.Join("|", Save(F)))
            Assert.Equal({"1 Grundstücke 3", "2 Grenzpunkte 1"}, Column("SELECT F_THEME_ID || ' ' || F_THEME_NAME || ' ' || F_THEME_TYPE FROM T_THEMES ORDER BY 1"))
            ' 4900 is 5000 minus the hole's 100. The hole's element starts at ordinate 9, after
            ' the ring's 4 vertices times 2. A missing attribute shows as nothing between the
            ' separators.
            Assert.Equal({"1001 1 4900 123/4 Bauland  MDSYS.SDO_GEOMETRY(2003, NULL, NULL, MDSYS.SDO_ELEM_INFO_ARRAY(1, 1003, 1, 9, 2003, 1), MDSYS.SDO_ORDINATE_ARRAY(0, 0, 100, 0, 100, 50, 0, 50, 10, 10, 20, 10, 20, 20, 10, 20))",
                          "2001 2 0   17 MDSYS.SDO_GEOMETRY(2001, NULL, NULL, MDSYS.SDO_ELEM_INFO_ARRAY(1, 1, 1), MDSYS.SDO_ORDINATE_ARRAY(0, 0))"},
                         Column("SELECT F_EXT_ID || ' ' || F_THEME_ID || ' ' || F_FLAECHE || ' ' || F_ATT_GST_NR || ' ' || F_ATT_NUTZUNG || ' ' || F_ATT_PUNKTNR || ' ' || F_SDOGEOMETRY FROM T_GEOMS ORDER BY F_EXT_ID"))
            Assert.DoesNotContain("F_ATT_OOCSUBOBJ_1", Column("SELECT UPPER(COLUMN_NAME) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'T_GEOMS'"))
            ' The values are, in order: parent 1001, rotation 0.5, offsets 1 and 2, and OffsetZ 0
            ' since it was never set.
            Assert.Equal({"1003 1 1001 0.5 1 2 0 MDSYS.SDO_GEOMETRY(2001, NULL, NULL, MDSYS.SDO_ELEM_INFO_ARRAY(1, 1, 1), MDSYS.SDO_ORDINATE_ARRAY(50, 25))"},
                         Column("SELECT F_EXT_ID || ' ' || F_THEME_ID || ' ' || F_GEOM_ID || ' ' || F_ROTATION || ' ' || F_OFFSETX || ' ' || F_OFFSETY || ' ' || F_OFFSETZ || ' ' || F_SDOGEOMETRY FROM T_ANNOTATIONS"))
            ' valid from now, open-ended
            For Each V As String In Column("SELECT F_VALIDFROM || ' ' || F_VALIDTO FROM T_GEOMS UNION ALL SELECT F_VALIDFROM || ' ' || F_VALIDTO FROM T_ANNOTATIONS")
                ' The row's start must lie between the stamp taken before the save and the time
                ' just after it.
                Assert.InRange(V.Split(" "c)(0), From, Format(Now, "yyyyMMddHHmmss"))
                Assert.EndsWith(" 99991231232359", V)
            Next
            Assert.Equal({"1001 Grundstücke", "2001 Grenzpunkte"}, Column("SELECT F_EXT_ID || ' ' || F_NAME FROM V_GEOMS2STRUCT ORDER BY F_EXT_ID"))
            ' In the DIMINFO check that follows, X 0 to 100 and Y 0 to 50 come from the parcel
            ' ring and the point, and 0.005 is MABaseApp.GeomTolerance.
            Assert.Contains("V_GEOMS2STRUCT", Column("SELECT TABLE_NAME FROM USER_SDO_GEOM_METADATA"))
            ' the tables were made with the extents of the saved themes
            Assert.Contains("MDSYS.SDO_DIM_ARRAY(MDSYS.SDO_DIM_ELEMENT('X', 0, 100, 0.005), MDSYS.SDO_DIM_ELEMENT('Y', 0, 50, 0.005))", Column("SELECT DIMINFO FROM USER_SDO_GEOM_METADATA WHERE TABLE_NAME = 'T_GEOMS'"))
        End Using
    End Sub

    <Fact>
    Public Sub ToDateAndDateOverrideSetTheValidity()
        ResetSchema()
        Using F As HostForm = LoggedInHost()
            Save(F)
            ' Two full saves of the three themes each. The second save should end the rows of the
            ' first.
            Save(F)
            ' ToDate setzen: the rows saved before end one before the new rows' start
            Dim NewFrom As String = Column("SELECT DISTINCT F_VALIDFROM FROM T_GEOMS WHERE F_VALIDTO = '99991231232359'").Single()
            ' The end is computed on the 14-digit number, so for example 20200101000005 becomes
            ' 20200101000004.
            Dim Ended As String = (CLng(NewFrom) - 1).ToString
            ' Each save writes 3 geometries: parcel, point and arc. Ended sorts before the open
            ' end.
            Assert.Equal({"3 " & Ended, "3 99991231232359"}, Column("SELECT count(*) || ' ' || F_VALIDTO FROM T_GEOMS GROUP BY F_VALIDTO ORDER BY 1"))
            Assert.Equal({"1 " & Ended, "1 99991231232359"}, Column("SELECT count(*) || ' ' || F_VALIDTO FROM T_ANNOTATIONS GROUP BY F_VALIDTO ORDER BY 1"))
            ' Three theme rows after two saves, so T_THEMES is not appended on every save.
            Assert.Equal({"3"}, Column("SELECT count(*) FROM T_THEMES"))

            ' without it the earlier rows stay open
            Find(Of CheckBox)(F, "chk_SetToDate").Checked = False
            ' Adds three more open rows and leaves the second save's three open, which makes 6.
            Save(F)
            Assert.Equal({"6"}, Column("SELECT count(*) FROM T_GEOMS WHERE F_VALIDTO = '99991231232359'"))

            ' Datum-Überschreibung: validity from and to the boxes
            Find(Of CheckBox)(F, "chkDateFromTXT").Checked = True
            ' The surrounding spaces are accepted; the rows carry the trimmed value.
            Find(Of TextBox)(F, "txtDateFrom").Text = " 20200101000000 "
            Find(Of TextBox)(F, "txtDateTo").Text = "20201231235959"
            Save(F)
            ' 3 geometries and 1 annotation of this save carry both dates from the boxes.
            Assert.Equal({"3", "1"}, Column("SELECT count(*) FROM T_GEOMS WHERE F_VALIDFROM = '20200101000000' AND F_VALIDTO = '20201231235959' UNION ALL SELECT count(*) FROM T_ANNOTATIONS WHERE F_VALIDFROM = '20200101000000' AND F_VALIDTO = '20201231235959'"))

            ' a date shorter than 14 characters ends the save
            Find(Of TextBox)(F, "txtDateTo").Text = "2020"
            ' Only one box appears, the error; no success message follows it.
            Dim Shown = Save(F)
            Assert.Single(Shown)
            Assert.Contains("Fehler beim speichern in Oracle", Shown(0))
        End Using
    End Sub

    <Fact>
    Public Sub PreAndPostSaveSQLRunAroundTheSave()
        ResetSchema()
        Dim Pre As String = Path.GetTempFileName(), Post As String = Path.GetTempFileName()
        File.WriteAllText(Pre, "CREATE TABLE T_LOG (F_STEP VARCHAR(20))")
        ' The post file holds two statements on separate lines. The second counts what the save
        ' just wrote.
        File.WriteAllText(Post, "INSERT INTO T_LOG VALUES ('post')" & vbCrLf & "INSERT INTO T_LOG SELECT 'geoms ' || count(*) FROM T_GEOMS")
        Try
            MySettings.Default("as_PreSaveSQL") = Pre
            MySettings.Default("as_PostSaveSQL") = Post
            Using F As HostForm = LoggedInHost()
                Save(F)
                ' T_LOG exists, so the pre file ran before the post file did. "geoms 3" shows the
                ' post file ran after the geometries were written.
                Assert.Equal({"post", "geoms 3"}, Column("SELECT F_STEP FROM T_LOG"))
                ' missing files only add info messages
                MySettings.Default("as_PreSaveSQL") = Pre & ".missing"
                MySettings.Default("as_PostSaveSQL") = Post & ".missing"
                ' The missing files show no box of their own; only the success message appears.
                Dim Shown = Save(F)
                Assert.Single(Shown)
                Assert.Contains("erfolgreich in Oracle geschrieben", Shown(0))
            End Using
        Finally
            ' Runs even when an assert fails, so the paths don't leak into the other tests.
            MySettings.Default.Reset()
            File.Delete(Pre)
            File.Delete(Post)
        End Try
    End Sub

    <Fact>
    Public Sub AnErrorShowsTheMessagesOfThisSaveAndKeepsTheEarlierRowsValid()
        ResetSchema()
        Using F As HostForm = LoggedInHost()
            ' failed geometries: the theme's earlier annotation stays valid, no new one is written
            Save(F)
            Dim D = Db()
            ' Without F_FLAECHE the next save's geometry inserts fail.
            D.RunNonQuery("ALTER TABLE T_GEOMS DROP COLUMN F_FLAECHE")
            Save(F)
            ' A single open row: the first save's annotation was neither ended nor joined by a new
            ' one.
            Assert.Equal({"99991231232359"}, Column("SELECT F_VALIDTO FROM T_ANNOTATIONS"))

            ResetSchema()
            ' Fresh tables built explicitly, then one good save before the annotation table is
            ' broken.
            Boxes(Sub() Click(F, "cmdBuildStructure"))
            Save(F)
            D.RunNonQuery("ALTER TABLE T_ANNOTATIONS DROP COLUMN F_ROTATION")
            D.close()
            Dim Shown = String.Join("|", Save(F))
            ' "Meldungen" is the caption of the box that collects this save's messages.
            Assert.Contains("Meldungen: ", Shown)
            Assert.Contains("Fehler bei schreiben der Annotation(Insert konnte nicht ausgeführt werden)", Shown)
            Assert.DoesNotContain("Metadaten in SDO_Geom_METADATA", Shown)
            ' failed annotations: the theme's earlier geometry stays valid beside the new one
            Assert.Equal({"2"}, Column("SELECT count(*) FROM T_GEOMS WHERE F_THEME_ID = 1 AND F_VALIDTO = '99991231232359'"))
        End Using
    End Sub

End Class
