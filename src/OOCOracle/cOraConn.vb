Imports TORTERIO_SpatialClasses.Geo
Imports TORTERIO.TORTERIOTools.TORTERIOMessaging
Imports TORTERIO.OOC.OOCKernel.OOCGeom
Imports TORTERIO.OOC.OOCKernel.cOOCTheme
Imports TORTERIO.OOC.OOCKernel.M_Math
Imports TORTERIO.OOC.OOCKernel
Imports System.Math

Namespace OOCOracle
''' <summary>
''' Wraps one ISHSQLDB connection and writes themes, with their geometries and annotations, into the
''' Oracle tables named in M_Declarations. It creates tables, sequences, triggers, spatial metadata
''' and indexes when they are missing. OOCThemesSave is the entry point: it opens the connection,
''' runs the optional pre- and post-save SQL files and checks the tables. It then calls OOCSaveTheme
''' for each theme, which calls OOCSaveGeoms and OOCSaveAnns; both convert shapes through
''' GeomtoOraObj.
''' </summary>
Public Class cOraConn

    Private pTnsName As String = "testdb.example"
    Private pPassword As String = "<password>"
    Private pUsername As String = "aaa"
    Private pSchema As String = "TORTERIO_Test"
    ''' <summary>
    ''' Created once in New from the separate credentials. It stays Nothing when that constructor
    ''' fails, which makes initialized False and makes Connect report the missing setup.
    ''' </summary>
    Private db As TORTERIO_SpatialClasses.ISHSQLDB     '-->class for managing the simple ado connection
    ''' <summary>
    ''' Returned by LastErrMsg and copied into ErrDescr when CheckOOCTables fails.
    ''' </summary>
    Private pLastErrMsg As String = ""

    ''' <summary>
    ''' Counters for the current OOCThemesSave call, reset at its start and shown in its closing
    ''' message box. GeomsWrote and AnnsWrote count successful inserts; ThemesWrote counts processed
    ''' themes.
    ''' </summary>
    Private GeomsWrote As Long = 0
    Private AnnsWrote As Long = 0
    Private ThemesWrote As Long = 0


    ''' <summary>
    ''' Changing TNSName, Username or Password after construction only changes the fields and
    ''' Connectionstring. db was already built in New from the constructor arguments, so the live
    ''' connection keeps the old values.
    ''' </summary>
    Public Property TNSName() As String
        Get
            Return pTnsName
        End Get
        Set(ByVal value As String)
            pTnsName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return pPassword
        End Get
        Set(ByVal value As String)
            pPassword = value
        End Set
    End Property

    Public Property Username() As String
        Get
            Return pUsername
        End Get
        Set(ByVal value As String)
            pUsername = value
        End Set
    End Property

    ''' <summary>
    ''' Owner used in the CREATE, ALTER and view statements. New sets it to the user name when no
    ''' schema is passed.
    ''' </summary>
    Public Property Schema() As String
        Get
            Return pSchema
        End Get
        Set(ByVal value As String)
            pSchema = value
        End Set
    End Property

    ''' <summary>
    ''' Assembled again on every read from the current fields. The class itself hands the separate
    ''' parts to ISHSQLDB rather than this string.
    ''' </summary>
    Public ReadOnly Property Connectionstring As String
        Get
            Return "Data Source=" & pTnsName & ";User Id=" & pUsername & ";Password=" & pPassword & ";"
        End Get
    End Property

    Public ReadOnly Property LastErrMsg As String
        Get
            Return pLastErrMsg
        End Get
    End Property


    ''' <summary>
    ''' True only when db exists and reports an open connection. OOCThemesSave and the SQL file
    ''' runners call Connect when this is False and then test it again.
    ''' </summary>
    Public ReadOnly Property Connected As Boolean
        Get
            If Not db Is Nothing Then
                If db.Connected Then Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Tells whether New managed to create db, not whether the connection is open.
    ''' </summary>
    Public ReadOnly Property initialized As Boolean
        Get
            If db Is Nothing Then Return False Else Return True
        End Get
    End Property

    ''' <summary>
    ''' An empty Schema falls back to Username, so tables land in the user's own schema. If the
    ''' ISHSQLDB constructor throws, the error is logged and db stays Nothing; later calls then
    ''' depend on the null checks in Connect and Connected.
    ''' </summary>
    Public Sub New(TNSName As String, Username As String, Password As String, Optional Schema As String = "")
        Try
            pTnsName = TNSName
            pUsername = Username
            pPassword = Password
            If Schema = "" Then pSchema = pUsername Else pSchema = Schema
            db = New TORTERIO_SpatialClasses.ISHSQLDB(TNSName, Username, Password)
        Catch ex As Exception
            MessageAdd("Error initializing Oracle-Connection", "DraviLor-->cOraConn-->New", Err)
        End Try
    End Sub


    ''' <summary>
    ''' Returns an empty string on success. When db is Nothing it returns the German setup message;
    ''' when init throws it returns the exception text. showMsg is passed on to MessageAdd only for
    ''' the open failure.
    ''' </summary>
    Public Function Connect(Optional showMsg As Boolean = True) As String
        Dim tMsg As String = ""

        If db Is Nothing Then
            tMsg = "OracleDB wurde nicht korrekt initialisiert"
            MessageAdd("Oracle-DB not correctly initialized!", "DraviLor-->cOraConn-->Connect")

        Else

            Try
                db.init(True)
            Catch ex As Exception
                MessageAdd("Error opening Connection to " & pTnsName & ".", "DraviLor-->cOraConn-->Connect", Err, showMsg:=showMsg)
                tMsg = ex.Message
            End Try

        End If
        Return tMsg
    End Function


    ''' <summary>
    ''' Requires db to exist: if New failed and left db Nothing, this call throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub MyFinalize()
        'Schließen der DB-Connection wird ins öffnungsflag u.U. nicht richtig reflektiert??!!
        db.close()
    End Sub

    ''' <summary>
    ''' Applies ThemeChangeDateValidTo to each theme in list order. An empty OldDate is replaced by
    ''' 99991231232359, the ValidTo value OOCThemesSave writes for new rows when no ToDate is given.
    ''' </summary>
    Public Sub ThemesChangeDateValidTo(ByVal Themes As TORTERIOArray, ByVal NewDate As String, Optional OldDate As String = "")
        If OldDate = "" Then OldDate = "99991231232359"
        For i As Integer = 0 To Themes.Count - 1
            ThemeChangeDateValidTo(Themes(i), NewDate, OldDate)
        Next
    End Sub

    Public Sub ThemeChangeDateValidTo(ByVal Theme As cOOCTheme, ByVal NewDate As String, ByVal OldDate As String)
        ' Single quotes are doubled so the values can sit inside SQL string literals. Theme.ID is
        ' concatenated without quotes, as a number.
        Dim sqlNewDate As String = Replace(NewDate, "'", "''")
        Dim sqlOldDate As String = Replace(OldDate, "'", "''")
        ' The same ValidTo swap from OldDate to NewDate runs on the geometries, annotations and
        ' BPL texts of this theme. Rows with any other ValidTo keep their value.
        db.RunNonQuery("UPDATE " & OOCTableNames.T_Geoms & " SET " & OOCTableNames.T_Geoms & "." & OOCGeomFieldNames.F_ValidTo & " = '" & sqlNewDate & "' WHERE " & OOCGeomFieldNames.F_ValidTo & " = '" & sqlOldDate & "' AND " & OOCGeomFieldNames.F_ThemeID & " = " & Theme.ID)
        db.RunNonQuery("UPDATE " & OOCTableNames.T_Annotations & " SET " & OOCTableNames.T_Annotations & "." & OOCAnnFieldNames.F_ValidTo & " = '" & sqlNewDate & "' WHERE " & OOCAnnFieldNames.F_ValidTo & " = '" & sqlOldDate & "' AND " & OOCAnnFieldNames.F_ThemeID & " = " & Theme.ID)

        db.RunNonQuery("UPDATE " & OOCTableNames.T_OOCBPLTEXTE & " SET " & OOCTableNames.T_OOCBPLTEXTE & "." & OOCAnnFieldNames.F_ValidTo & " = '" & sqlNewDate & "' WHERE " & OOCAnnFieldNames.F_ValidTo & " = '" & sqlOldDate & "' AND " & OOCAnnFieldNames.F_ThemeID & " = " & Theme.ID)

        '-->BPL-Texte löschen (nur exact wenn der neue Wert nicht 999999 oder 989999 ist)
        If NewDate <> "99991231232359" AndAlso NewDate <> "98981231232359" Then
            ' Runs after the update above, so for any NewDate other than the two marker values
            ' every BPL text row of the theme is removed, including the rows just changed. Here
            ' the ID is quoted as a string, unlike in the updates.
            db.RunNonQuery("DELETE FROM T_OOCBPLTEXTE WHERE F_THEME_ID='" & Theme.ID & "'")
        End If
    End Sub

    ''' <summary>
    ''' Opens the connection first, then clears geometries and annotations before themes.
    ''' T_OOCBPLTEXTE and the structure table are not touched, and no table is dropped.
    ''' </summary>
    Public Sub EmptyTables()
        Connect()
        db.RunNonQuery("DELETE FROM " & OOCTableNames.T_Geoms)
        db.RunNonQuery("DELETE FROM " & OOCTableNames.T_Annotations)
        db.RunNonQuery("DELETE FROM " & OOCTableNames.T_Themes)
    End Sub

    ''' <summary>
    ''' The return value starts as False and becomes True only once CheckOOCTables succeeds. A theme
    ''' that reports an error sets it back to False, but the loop still saves the remaining themes.
    ''' </summary>
    Public Function OOCThemesSave(tThemes As TORTERIOArray, FromDate As String, ToDate As String, SetToDate As Boolean) As Boolean
        Try
            ThemesWrote = 0
            GeomsWrote = 0
            AnnsWrote = 0
            ' Connect is tried once. If the connection is still closed, the whole body is skipped
            ' and the function returns False without a message box.
            If Not Connected Then Connect()
            Dim tMsg As String = ""

            If Connected Then
                ' The pre-save SQL runs before the tables are checked, so it sees the schema as it
                ' was before this call.
                ExecutePreSQL()
                'Table erzeugen wenn noch nicht vorhanden
                Dim sErrTable As String = ""
                Dim sErrDescr As String = ""
                If Not CheckOOCTables(sErrTable, sErrDescr, tThemes) Then
                    MessageAdd("Error while creating OOC Tables in Oracle. User=" & pUsername & " Schema=" & pSchema & "!", "DraviLor-->cOracleDB-->OOCThemeSave")
                Else
                    OOCThemesSave = True
                    ' An empty ToDate becomes 99991231232359, the value the SetToDate handling
                    ' treats as the current state.
                    If ToDate = "" Then ToDate = "99991231232359"
                    'änderungsdatuem beim speichern aller Themen auf 98981231232359 setzen (wird beim ersetzen nicht gesetzt!)
                    If SetToDate Then ThemesChangeDateValidTo(tThemes, "98981231232359", "99991231232359")

                    ' Runs between the two ValidTo swaps. The old rows already carry
                    ' 98981231232359, so the new rows written here with 99991231232359 are not
                    ' caught by the closing swap below.
                    For i As Integer = 0 To tThemes.Count - 1
                        tMsg = OOCSaveTheme(tThemes(i), FromDate, ToDate)

                        ' tMsg keeps only the result of the latest theme, and the view check below
                        ' reads it.
                        If tMsg <> "" Then
                            MessageAdd("Error while saving Theme: " & tThemes(i).name & "(" & tMsg & ")", "DraviLor-->cOracleDB-->OOCThemesSave")
                            OOCThemesSave = False
                        End If
                    Next

                    ' The marked rows now get FromDate minus one; for example, FromDate 500 closes
                    ' them at 499. Val yields 0 for non-numeric text, which gives -1. Because this
                    ' NewDate is neither marker, ThemeChangeDateValidTo also deletes every BPL
                    ' text row of each theme.
                    If SetToDate Then ThemesChangeDateValidTo(tThemes, (Val(FromDate) - 1).ToString, "98981231232359")
                    Try
                        'create V_GEOMS2Struct on Models
                        If tMsg = "" Then
                            ' The view is created at most once: only when the last theme saved
                            ' without an error message, or when the list was empty. Its extents
                            ' come from the themes of this call, and any failure here is swallowed
                            ' by the surrounding Catch.
                            If Not CheckTable(pSchema, OOCTableNames.V_Geoms2Struct) Then
                                Dim extents() As Double = GetExtentsFromThemes(tThemes)
                                CreateGeom2StructView(pSchema, OOCTableNames.V_Geoms2Struct, extents)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If

                ' Runs whenever Connected was true, including after a table creation error. The
                ' message box then reports counts for whatever was actually written.
                ExecutePostSQL()
                MsgBox(ThemesWrote.ToString & " Themen mit " & GeomsWrote.ToString & " Geometrien und " & AnnsWrote.ToString & " Annotations erfolgreich in Oracle geschrieben.")

            End If

        Catch ex As Exception
            ' An unexpected exception skips the remaining steps, including the post-save SQL, and
            ' leaves the return value as it was at that moment.
            MessageAdd("Error while saving Disprep  to User: " & pUsername & ".", "DraviLor-->cOracleDB-->OOCThemesSave", Err)
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty string when the theme was handled, or the full exception text when
    ''' something threw. Failed inserts reported by OOCSaveGeoms or OOCSaveAnns do not make the text
    ''' non-empty. A theme with neither geometries nor annotations is skipped and not counted.
    ''' </summary>
    Private Function OOCSaveTheme(tTheme As cOOCTheme, FromDate As String, ToDate As String) As String
        Try

            If tTheme.GeomObjects.Count > 0 OrElse tTheme.AnnotationObjects.count > 0 Then

                ' Neue Themen noch anlegen --> wird ggf. abgefangen wenn bereits vorhanden
                Dim tThemeDT As DataTable = db.RunQuery("SELECT * FROM " & OOCTableNames.T_Themes & " WHERE " & OOCTableNames.T_Themes & "." & OOCThemeFieldNames.F_Theme_ID & " = " & tTheme.ID)
                ' The theme row is inserted only when the lookup returns Nothing or no rows, so
                ' repeated saves keep the first name and type. Single quotes in the name are
                ' doubled.
                If tThemeDT Is Nothing OrElse tThemeDT.Rows.Count = 0 Then db.RunNonQuery("INSERT INTO " & OOCTableNames.T_Themes & "(" & OOCThemeFieldNames.F_Theme_ID & ", " & OOCThemeFieldNames.F_Theme_Name & ", " & OOCThemeFieldNames.F_Theme_Type & ")  Values(" & tTheme.ID & ", '" & Replace(tTheme.Name, "'", "''") & "', " & tTheme.Type & ")")

                Dim bWriteOK As Boolean = True
                'Geoms schreiben
                If tTheme.GeomObjects.Count > 0 Then
                    ' Annotations are written below only if this succeeded or the theme had no
                    ' geometries.
                    bWriteOK = OOCSaveGeoms(tTheme, FromDate, ToDate)
                End If
                If bWriteOK Then
                    'Anns schreiben
                    If tTheme.AnnotationObjects.Count > 0 Then bWriteOK = OOCSaveAnns(tTheme, FromDate, ToDate)
                    ' When annotation writing fails, this theme's geometry rows that still carry
                    ' 98981231232359 are set back to 99991231232359.
                    If bWriteOK = False Then
                        'Änderungsdatum der Geoms wieder auf 99991231232359 setzen
                        db.RunNonQuery("UPDATE " & OOCTableNames.T_Geoms & " SET " & OOCTableNames.T_Geoms & "." & OOCGeomFieldNames.F_ValidTo & " = '99991231232359' WHERE " & OOCGeomFieldNames.F_ValidTo & " = '98981231232359' AND " & OOCGeomFieldNames.F_ThemeID & " = " & tTheme.ID)
                    End If
                Else
                    'Änderungsdatum bei Annotations wieder auf 99991231232359 setzen
                    db.RunNonQuery("UPDATE " & OOCTableNames.T_Annotations & " SET " & OOCTableNames.T_Annotations & "." & OOCAnnFieldNames.F_ValidTo & " = '99991231232359' WHERE " & OOCAnnFieldNames.F_ValidTo & " = '98981231232359' AND " & OOCAnnFieldNames.F_ThemeID & " = " & tTheme.ID)
                End If

                ' Counted even when one of the writes failed, so ThemesWrote counts processed
                ' themes rather than successful ones.
                ThemesWrote += 1
            End If

            Return ""
        Catch ex As Exception
            Return ex.ToString
        End Try
    End Function

    ''' <summary>
    ''' Inserts each geometry of the theme as its own row. A failed insert is logged together with
    ''' its statement and turns the result False, and the loop moves on to the next geometry. Each
    ''' attribute not starting with OOCSubObj becomes a column F_ATT_&lt;name&gt;, which is added to
    ''' T_GEOMS as VARCHAR(200) the first time it appears.
    ''' </summary>
    Private Function OOCSaveGeoms(ByVal tTheme As cOOCTheme, Fromdate As String, ToDate As String) As Boolean
        MessageAdd("Start Saving Geoms", "SAVEGeoms", Nothing, MsgTypes.Info)


        Try
            OOCSaveGeoms = True
            ' Column names are read once per call and extended in memory as columns are added, so
            ' each new attribute column is altered into the table only once. If the lookup returns
            ' Nothing, the first Contains throws and the call ends with False.
            Dim GeomTableFields As Collection = GetFieldsFromTable(Me.Schema, OOCTableNames.T_Geoms)
            Dim Params As List(Of TORTERIO_SpatialClasses.TORTERIOParameter) = New List(Of TORTERIO_SpatialClasses.TORTERIOParameter)()
            Dim tGeom As TORTERIO_SpatialClasses.Geo.TORTERIOSpatialGeom
            Dim attName As String, attValue As String
            Dim logpath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "OracleLogging")

            For i As Integer = 0 To tTheme.GeomObjects.Count - 1
                ' A fresh list for each geometry. The fixed fields use names with the PARAM_
                ' prefix, which must match the @PARAM_ placeholders built below.
                Params = New List(Of TORTERIO_SpatialClasses.TORTERIOParameter)()
                'alle Felder aufmachen und jeweils als Parameter hinzufügen (Parameterwerte beginnen mit PARAM_ vor dem Namen)
                Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("PARAM_" & OOCGeomFieldNames.F_ExtID, CType(tTheme.GeomObjects(i), OOCGeomBase).ExternalID))
                Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("PARAM_" & OOCGeomFieldNames.F_ThemeID, tTheme.ID))
                tGeom = GeomtoOraObj(tTheme.GeomObjects(i))
                Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("PARAM_" & OOCGeomFieldNames.F_SDOGEOMETRY, tGeom))
                Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("PARAM_" & OOCGeomFieldNames.F_ValidFrom, Fromdate))
                Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("PARAM_" & OOCGeomFieldNames.F_ValidTo, ToDate))
                Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("PARAM_" & OOCGeomFieldNames.F_FLAECHE, CType(tTheme.GeomObjects(i), OOCGeomBase).Area))

                Dim fieldNV As Specialized.NameValueCollection = New Specialized.NameValueCollection()
                ' Attributes are indexed from 1 to Count.
                For j As Integer = 1 To CType(tTheme.GeomObjects(i), OOCGeomBase).Attributes.Count
                    attName = CType(tTheme.GeomObjects(i), OOCGeomBase).Attributes(j).Name
                    attValue = CType(tTheme.GeomObjects(i), OOCGeomBase).Attributes(j).value
                    'Alle Attribute als zusaetzliche feld
                    ' ACHTUNG Subobjektinformation? wird direkt beim speichern der Geoms reingeschrieben!!
                    If attName.StartsWith("OOCSubObj") Then 'ausschalten weil mit neuen Selection Attributen nicht gemeinbar

                    Else
                        ' A repeated attribute name adds a second value under the same key, so its
                        ' column appears only once in the statement.
                        fieldNV.Add("F_ATT_" & attName, attValue)
                        If GeomTableFields.Contains("F_ATT_" & attName) = False Then
                            AddField2Table(pSchema, OOCTableNames.T_Geoms, "F_ATT_" & attName, "VARCHAR(200)")
                            GeomTableFields.Add("F_ATT_" & attName, "F_ATT_" & attName)
                        End If
                        'value muss als lob übergeben werden(geht bei parametern für odbc?)
                        Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("F_ATT_" & attName, attValue))
                    End If
                Next
                'Statement dynamisch zusammenbauen da attribute wo variabel sind!
                Dim statement As String = "INSERT INTO " & OOCTableNames.T_Geoms & "(" & OOCGeomFieldNames.F_ExtID & ", " & OOCGeomFieldNames.F_ThemeID & ", " & OOCGeomFieldNames.F_SDOGEOMETRY & ", " & OOCGeomFieldNames.F_ValidFrom & ", " & OOCGeomFieldNames.F_ValidTo & ", " & OOCGeomFieldNames.F_FLAECHE
                ' The column list and the placeholder list walk the keys in the same order, so the
                ' nth attribute column pairs with the nth @F_ATT_ placeholder. Every key added
                ' above starts with F_ATT_, so all of them are included. For example, attributes A
                ' and B give ", F_FLAECHE, F_ATT_A, F_ATT_B) VALUES(..., @PARAM_F_FLAECHE,
                ' @F_ATT_A, @F_ATT_B)".
                For j As Integer = 0 To fieldNV.Count - 1
                    If fieldNV.Keys(j) Like "F_ATT_*" Then
                        statement &= ", " & fieldNV.Keys(j)
                    End If
                Next
                statement &= ") VALUES("
                statement &= "@PARAM_" & OOCGeomFieldNames.F_ExtID & ", @PARAM_" & OOCGeomFieldNames.F_ThemeID & ", @PARAM_" & OOCGeomFieldNames.F_SDOGEOMETRY & ", @PARAM_" & OOCGeomFieldNames.F_ValidFrom & ", @PARAM_" & OOCGeomFieldNames.F_ValidTo & ", @PARAM_" & OOCGeomFieldNames.F_FLAECHE
                For j As Integer = 0 To fieldNV.Count - 1
                    If fieldNV.Keys(j) Like "F_ATT_*" Then
                        statement &= ", @" & fieldNV.Keys(j)
                    End If
                Next
                statement &= ")"
                Try
                    ' GeomsWrote grows only when SaveGeom returns without throwing.
                    db.SaveGeom(statement, Params)
                    GeomsWrote += 1
                Catch ex As Exception
                    OOCSaveGeoms = False
                    MessageAdd("Fehler bei schreiben der Geometrien(Insert konnte nicht ausgeführt werden) " & statement, "OOC_Oracle-->cOraConn-->OOCSaveGeoms", ex)
                End Try
            Next
            Return OOCSaveGeoms
        Catch ex As Exception
            ' An error outside a single insert, such as in the field lookup, abandons the rest of
            ' the theme's geometries.
            MessageAdd("Fehler bei schreiben der Geometrien.", "OOC_Oracle-->cOraConn-->OOCSaveGeoms", ex)
            Return False
        End Try

    End Function

    Private Function OOCSaveAnns(tTheme As cOOCTheme, Fromdate As String, ToDate As String) As Boolean
        MessageAdd("Start SavingAnns", "SaveAnns", Nothing, MsgTypes.Info)

        Try
            OOCSaveAnns = True
            Dim InsertStat As String = "INSERT INTO " & OOCTableNames.T_Annotations &
                " (" & OOCAnnFieldNames.F_ExtID & " ," & OOCAnnFieldNames.F_ThemeID & " ," & OOCAnnFieldNames.F_Geom_ID & " ," &
                    OOCAnnFieldNames.F_SDOGEOMETRY & " ," & OOCAnnFieldNames.F_Rotation & " ," & OOCAnnFieldNames.F_OffsetX & " ," &
                    OOCAnnFieldNames.F_OffsetY & " ," & OOCAnnFieldNames.F_OffsetZ & " ," &
                    OOCAnnFieldNames.F_ValidFrom & " ," & OOCAnnFieldNames.F_ValidTo & ") "
            InsertStat &=
                    " VALUES (@Ann_" & OOCAnnFieldNames.F_ExtID & ", @Ann_" & OOCAnnFieldNames.F_ThemeID & ", @Ann_" & OOCAnnFieldNames.F_Geom_ID & ", @Ann_" & OOCAnnFieldNames.F_SDOGEOMETRY & ", " &
                        "@Ann_" & OOCAnnFieldNames.F_Rotation & ", @Ann_" & OOCAnnFieldNames.F_OffsetX & ", @Ann_" & OOCAnnFieldNames.F_OffsetY & ", " &
                        "@Ann_" & OOCAnnFieldNames.F_OffsetZ & ", @Ann_" & OOCAnnFieldNames.F_ValidFrom & ", @Ann_" & OOCAnnFieldNames.F_ValidTo & ")"

            For i As Integer = 0 To tTheme.AnnotationObjects.Count - 1
                Dim annParams As New List(Of TORTERIO_SpatialClasses.TORTERIOParameter)()
                ' für Themenannotations gibt es keine Zugehörige Geom

                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_ExtID, CType(tTheme.AnnotationObjects(i), OOCGeomBase).ExternalID))
                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_ThemeID, tTheme.ID))

                'Parent object holen
                Dim parentGeom As OOCGeomBase = CType(tTheme.AnnotationObjects(i), OOCGeomAnnotation).ParentObject
                If Not parentGeom Is Nothing Then
                    annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_Geom_ID, parentGeom.ExternalID))
                Else
                    annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_Geom_ID, ""))
                End If


                Dim tGeom As TORTERIO_SpatialClasses.Geo.TORTERIOSpatialGeom = GeomtoOraObj(tTheme.AnnotationObjects(i))
                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_SDOGEOMETRY, tGeom))
                ' Rotation is read from the first vertex only.
                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_Rotation, CType(tTheme.AnnotationObjects(i), OOCGeomAnnotation).Vertizes(0).rotation))
                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_OffsetX, CType(tTheme.AnnotationObjects(i), OOCGeomAnnotation).OffsetX))
                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_OffsetY, CType(tTheme.AnnotationObjects(i), OOCGeomAnnotation).OffsetY))
                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_OffsetZ, CType(tTheme.AnnotationObjects(i), OOCGeomAnnotation).OffsetZ))
                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_ValidFrom, Fromdate))
                annParams.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("Ann_" & OOCAnnFieldNames.F_ValidTo, ToDate))

                Try
                    db.SaveGeom(InsertStat, annParams)
                    AnnsWrote += 1
                Catch ex As Exception
                    OOCSaveAnns = False
                    MessageAdd("Fehler bei schreiben der Annotation(Insert konnte nicht ausgeführt werden)", "OOC_Oracle-->cOraConn-->OOCSaveGeoms", ex)
                End Try


            Next
            Return OOCSaveAnns
        Catch ex As Exception
            MessageAdd("Fehler bei schreiben der Annotation.", "OOC_Oracle-->cOraConn-->OOCSaveGeoms", ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Converts one kernel geometry into an SDO_GEOMETRY-style object. SDO_gtype holds the 2D type,
    ''' ElemArray the SDO_ELEM_INFO triples, OrdinatesArray the x,y pairs in vertex order, and pnts
    ''' the outer points as SpatialPoint. Types other than node, annotation, arc and polygon leave
    ''' gtype unset and both arrays empty.
    ''' </summary>
    Private Function GeomtoOraObj(tGeom As OOCGeomBase) As TORTERIO_SpatialClasses.Geo.TORTERIOSpatialGeom
        Dim oraGeom As TORTERIO_SpatialClasses.Geo.TORTERIOSpatialGeom = New TORTERIO_SpatialClasses.Geo.TORTERIOSpatialGeom()
        'Oracle-Ordinates-object bauen
        Dim oraOrdinates As List(Of Decimal) = New List(Of Decimal)()
        'Spatial-Pnts-Object bauen
        Dim pntsAll As List(Of TORTERIO_SpatialClasses.Geo.SpatialPoint) = New List(Of TORTERIO_SpatialClasses.Geo.SpatialPoint)()

        ' Nodes and annotations become 2D points (gtype 2001, elem info 1,1,1) taken from their
        ' first vertex; any further vertices are ignored.
        If TypeOf (tGeom) Is OOCGeomNode Then
            oraGeom.SDO_gtype = 2001
            oraGeom.ElemArray = {1, 1, 1}

            oraOrdinates.Add(tGeom.Vertizes(0).x)
            oraOrdinates.Add(tGeom.Vertizes(0).y)
            pntsAll.Add(New TORTERIO_SpatialClasses.Geo.SpatialPoint(tGeom.Vertizes(0).x, tGeom.Vertizes(0).y))
        ElseIf TypeOf (tGeom) Is OOCGeomAnnotation Then
            oraGeom.SDO_gtype = 2001
            oraGeom.ElemArray = {1, 1, 1}
            oraOrdinates.Add(tGeom.Vertizes(0).x)
            oraOrdinates.Add(tGeom.Vertizes(0).y)
            pntsAll.Add(New TORTERIO_SpatialClasses.Geo.SpatialPoint(tGeom.Vertizes(0).x, tGeom.Vertizes(0).y))

        ElseIf TypeOf (tGeom) Is OOCGeomArc Then
            ' Written as a line string (gtype 2002) with elem info 1,2,1, meaning straight
            ' segments between the stored vertices.
            oraGeom.SDO_gtype = 2002
            oraGeom.ElemArray = {1, 2, 1}

            For i As Integer = 0 To tGeom.Vertizes.Count - 1
                oraOrdinates.Add(tGeom.Vertizes(i).x)
                oraOrdinates.Add(tGeom.Vertizes(i).y)
                pntsAll.Add(New TORTERIO_SpatialClasses.Geo.SpatialPoint(tGeom.Vertizes(i).x, tGeom.Vertizes(i).y))
            Next


        ElseIf TypeOf (tGeom) Is OOCGeomPoly Then
            ' Polygons use 1003 for the outer ring and 2003 for each child ring, all with
            ' interpretation 1, meaning straight edges.
            oraGeom.SDO_gtype = 2003
            oraGeom.ElemArray = {1, 1003, 1}

            'Hauptobjekt eintragen
            Dim ElemInfo As List(Of Decimal) = New List(Of Decimal)()
            ElemInfo.Add(1)
            ElemInfo.Add(1003)
            ElemInfo.Add(1)

            For i As Integer = 0 To tGeom.Vertizes.Count - 1
                oraOrdinates.Add(tGeom.Vertizes(i).x)
                oraOrdinates.Add(tGeom.Vertizes(i).y)
                pntsAll.Add(New TORTERIO_SpatialClasses.Geo.SpatialPoint(tGeom.Vertizes(i).x, tGeom.Vertizes(i).y))
            Next
            'Alle weiteren Polygone einfügen
            Dim lastOffset As Long = (tGeom.Vertizes.Count) * 2 + 1
            Dim pnts As List(Of List(Of TORTERIO_SpatialClasses.Geo.SpatialPoint)) = New List(Of List(Of TORTERIO_SpatialClasses.Geo.SpatialPoint))()
            ' The For Each casts every child object to OOCGeomPoly. Child points go into
            ' ChildPnts, not into pnts.
            For Each subpoly As OOCGeomPoly In tGeom.ChildObjects
                oraGeom.SDO_gtype = 2003
                'Punktliste für Selbstberechnung speichern
                Dim childpnts As List(Of TORTERIO_SpatialClasses.Geo.SpatialPoint) = New List(Of TORTERIO_SpatialClasses.Geo.SpatialPoint)()

                ' SDO offsets are 1-based positions in the ordinate array. For example, an outer
                ' ring of 5 vertices fills ordinates 1 to 10, so the first child starts at 11; a
                ' child of 4 vertices then moves the next start to 19.
                ElemInfo.Add(lastOffset)
                ElemInfo.Add(2003)
                ElemInfo.Add(1)
                lastOffset = lastOffset + (subpoly.Vertizes.Count * 2)
                For i As Integer = 0 To subpoly.Vertizes.Count - 1
                    oraOrdinates.Add(subpoly.Vertizes(i).x)
                    oraOrdinates.Add(subpoly.Vertizes(i).y)
                    childpnts.Add(New TORTERIO_SpatialClasses.Geo.SpatialPoint(subpoly.Vertizes(i).x, subpoly.Vertizes(i).y))
                Next
                pnts.Add(childpnts)
            Next
            'Children speichern
            oraGeom.ChildPnts = pnts
            'Überschreiben falls children dazugefügt wurden
            oraGeom.ElemArray = ElemInfo.ToArray()

        End If
        ' Ordinates are stored as Decimal. For a polygon without children, ElemArray still ends up
        ' as 1,1003,1.
        oraGeom.OrdinatesArray = oraOrdinates.ToArray()
        oraGeom.pnts = pntsAll
        Return oraGeom
    End Function

    ''' <summary>
    ''' Returns the table's column names as a Collection keyed by name; Contains looks keys up
    ''' without regard to case. If the same table name exists in two schemas, Add meets a duplicate
    ''' key and throws. Any error, including a failed query, yields Nothing.
    ''' </summary>
    Private Function GetFieldsFromTable(tSchema As String, tTableName As String) As Collection
        Dim FieldsFromTable As Collection = Nothing

        Try
            Dim dt As DataTable = db.RunQuery("SELECT column_name FROM INFORMATION_SCHEMA.COLUMNS WHERE UPPER(table_name)= '" & tTableName.ToUpper & "'")
            Dim flds As New Collection
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim value As String = dt.Rows(i).Item("COLUMN_NAME")
                flds.Add(key:=value, item:=value)
            Next
            FieldsFromTable = flds

        Catch ex As Exception

        End Try

        Return FieldsFromTable
    End Function

    ''' <summary>
    ''' Reads the file named by the as_PreSaveSQL setting in the application folder and sends its
    ''' whole text as one statement. A missing or empty file is only logged as info, and errors are
    ''' logged without being rethrown.
    ''' </summary>
    Private Sub ExecutePreSQL()
        Try
            Dim SQLFullFileName = IO.Path.Combine(My.Application.Info.DirectoryPath, My.Settings.as_PreSaveSQL)
            'PreSave-SQL
            If IO.File.Exists(SQLFullFileName) Then
                Dim SQL As String = System.IO.File.ReadAllText(SQLFullFileName)
                If SQL <> String.Empty Then
                    'db connection öffnen
                    If Not Connected Then Connect()
                    If Connected Then db.RunNonQuery(SQL)
                Else
                    MessageAdd("Datei für Pre-Save SQL wurde gefunden, ist aber leer. --> SQL wird nicht ausgeführt", "DraviLor-->cOraConn-->ExecutePreSQL", Nothing, MsgTypes.Info)
                End If
            Else
                MessageAdd("Datei für Pre-Save SQL nicht gefunden--> SQL wird nicht ausgeführt.", "DraviLor-->cOraConn-->ExecutePreSQL", Nothing, MsgTypes.Info)
            End If
        Catch ex As Exception
            MessageAdd("Fehler bei Pre-SQL Ausführung.", "DraviLor-->cOraConn-->ExecutePreSQL", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the pre-save file, this text is split at CR LF and each line is sent on its own, so
    ''' every statement must fit on one line. Blank lines are passed to RunNonQuery as well.
    ''' </summary>
    Private Sub ExecutePostSQL()
        Try
            Dim SQLFullFileName = IO.Path.Combine(My.Application.Info.DirectoryPath, My.Settings.as_PostSaveSQL)
            'PostSave-SQL
            If IO.File.Exists(SQLFullFileName) Then
                Dim SQL As String = System.IO.File.ReadAllText(SQLFullFileName)
                If SQL <> String.Empty Then
                    'db connection öffnen
                    If Not Connected Then Connect()
                    If Connected Then
                        Dim lines As String() = Split(SQL, vbNewLine)
                        If Not lines Is Nothing AndAlso lines.Length > 0 Then
                            For Each line As String In lines
                                db.RunNonQuery(line)
                            Next
                        End If
                    End If
                Else
                    MessageAdd("Datei für Post-Save SQL wurde gefunden, ist aber leer. --> SQL wird nicht ausgeführt", "DraviLor-->cOraConn-->ExecutePostSQL", Nothing, MsgTypes.Info)
                End If

            Else
                MessageAdd("Datei für Post-Save SQL nicht gefunden--> SQL wird nicht ausgeführt.", "DraviLor-->cOraConn-->ExecutePostSQL", Nothing, MsgTypes.Info)
            End If
        Catch ex As Exception
            MessageAdd("Fehler bei Post-SQL Ausführung.", "DraviLor-->cOraConn-->ExecutePostSQL", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one column with ALTER TABLE schema.table ADD(name type). Failures are logged and
    ''' swallowed, so callers carry on as if the column existed.
    ''' </summary>
    Private Sub AddField2Table(tSchema As String, tTableName As String, tFieldName As String, FieldType As String)
        Try
            Dim statement As String = "ALTER TABLE " & tSchema & "." & tTableName & " ADD(" & tFieldName & " " & FieldType & ")"

            db.RunNonQuery(statement)
            MessageAdd("Field " & tFieldName & " successfully added to Table: " & tSchema & "." & tTableName & ". ", "DraviLor-->cOracleDB-->CreateGeomTable", Nothing, MsgTypes.Info)
        Catch ex As Exception
            MessageAdd("Error Adding Field: " & tFieldName & " to  Table(" & tSchema & "." & tTableName & ")", "DraviLor-->cOracleDB-->CreateGeomTable")
        End Try
    End Sub

    ''' <summary>
    ''' Checks for the themes, geometry and annotation tables in that order and creates any that are
    ''' missing, stopping at the first creation that fails. ErrTableName is then left naming that
    ''' table, and ErrDescr receives LastErrMsg. Extents are computed from tthemes only when a
    ''' spatial table has to be created.
    ''' </summary>
    Public Function CheckOOCTables(Optional ByRef ErrTableName As String = "", Optional ByRef ErrDescr As String = "", Optional tthemes As OOCKernel.TORTERIOArray = Nothing) As Boolean
        Try

            Dim bOK As Boolean = True

            ' Holds four values, replaced by GetExtentsFromThemes before use. CreateGeomTable
            ' passes indexes 0 to 3 on as LLX, LLY, URX and URY.
            Dim Extents As Double() = New Double(3) {}

            If bOK Then
                ErrTableName = OOCTableNames.T_Themes
                If Not CheckTable(pSchema, OOCTableNames.T_Themes) Then bOK = CreateThemeTable(pSchema, OOCTableNames.T_Themes)
            End If
            If bOK Then
                ErrTableName = OOCTableNames.T_Geoms
                If Not CheckTable(pSchema, OOCTableNames.T_Geoms) Then
                    Extents = OOCKernel.M_Math.GetExtentsFromThemes(tthemes)
                    bOK = CreateGeomTable(pSchema, OOCTableNames.T_Geoms, Extents)
                End If
            End If
            If bOK Then
                ErrTableName = OOCTableNames.T_Annotations
                If Not CheckTable(pSchema, OOCTableNames.T_Annotations) Then bOK = CreateAnnotationTable(pSchema, OOCTableNames.T_Annotations, OOCKernel.M_Math.GetExtentsFromThemes(tthemes))
            End If

            If bOK Then
                ErrTableName = ""
                Return True
            Else
                ErrDescr = pLastErrMsg
                Return False
            End If
        Catch ex As Exception
            ErrDescr = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Infers existence from whether a query on the table runs: a returned table means it exists,
    ''' while Nothing or any exception means it does not. The statement names the table without the
    ''' schema.
    ''' </summary>
    Private Function CheckTable(tSchema As String, tName As String) As Boolean
        Try
            Dim statement As String = "SELECT top(1) count(*) FROM " & tName & " "
            If db.RunQuery(statement) IsNot Nothing Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates T_GEOMS with a numeric primary key filled by a sequence trigger, then registers
    ''' spatial metadata and a spatial index. Each step runs only when the previous one returned
    ''' True. The Double extents are converted to Integer when passed on, so fractional bounds are
    ''' rounded.
    ''' </summary>
    Private Function CreateGeomTable(tSchema As String, tName As String, textents As Double())
        Dim bOK As Boolean
        Try

            bOK = db.RunNonQuery("Create TABLE " & tSchema & "." & tName & "(" & OOCGeomFieldNames.F_Geom_ID & " Number PRIMARY KEY, " & OOCGeomFieldNames.F_ExtID & " NUMBER, " & OOCGeomFieldNames.F_ThemeID & " number, " & OOCGeomFieldNames.F_SDOGEOMETRY & " MDSYS.SDO_GEOMETRY, " & OOCGeomFieldNames.F_ValidFrom & " VARCHAR(14), " & OOCGeomFieldNames.F_ValidTo & " VARCHAR(14), " & OOCGeomFieldNames.F_FLAECHE & " NUMBER)")
            If bOK Then bOK = CreateAutoVal(tSchema, tName, OOCGeomFieldNames.F_Geom_ID, 1)
            If bOK Then MessageAdd("Table " & tSchema & "." & tName & " successfully created.", "DraviLor-->cOracleDB-->CreateGeomTable", Nothing, MsgTypes.Info)
            If bOK Then bOK = InsertMetadata(tSchema, tName, OOCGeomFieldNames.F_SDOGEOMETRY, MABaseApp.GeomTolerance, textents(0), textents(1), textents(2), textents(3))
            If bOK Then MessageAdd("Metadata for Table " & tSchema & "." & tName & " successfully created.", "DraviLor-->cOracleDB-->CreateGeomTable", Nothing, MsgTypes.Info)
        Catch ex As Exception
            bOK = False
            MessageAdd("Error creating Table(" & tSchema & "." & tName & ")", "DraviLor-->cOracleDB-->CreateGeomTable", Err)
        End Try
        Return bOK
    End Function

    ''' <summary>
    ''' The view joins geometries to the structure table. It gets metadata with MakeIndex False, so
    ''' no spatial index is built for it.
    ''' </summary>
    Private Function CreateGeom2StructView(tSchema As String, tName As String, textents As Double())
        Dim bOK As Boolean
        Try

            bOK = db.RunNonQuery("Create VIEW " & tSchema & "." & tName & " as " & V_Geoms2Struct_SQL)
            If bOK Then MessageAdd("View " & tSchema & "." & tName & " successfully created.", "DraviLor-->cOracleDB-->CreateGeomTable", Nothing, MsgTypes.Info)
            If bOK Then bOK = InsertMetadata(tSchema, tName, OOCGeomFieldNames.F_SDOGEOMETRY, MABaseApp.GeomTolerance, textents(0), textents(1), textents(2), textents(3), False)
        Catch ex As Exception
            bOK = False
            MessageAdd("Error creating VIEW(" & tSchema & "." & tName & ")", "DraviLor-->cOracleDB-->CreateGeomTable", Err)
        End Try
        Return bOK
    End Function


    ''' <summary>
    ''' No sequence is attached: theme IDs come from the kernel themes, as OOCSaveTheme inserts
    ''' them.
    ''' </summary>
    Private Function CreateThemeTable(tSchema As String, tName As String) As Boolean
        Dim bOK As Boolean
        Try
            bOK = db.RunNonQuery("Create TABLE " & tSchema & "." & tName & "(" & OOCThemeFieldNames.F_Theme_ID & " NUMBER PRIMARY KEY, " & OOCThemeFieldNames.F_Theme_Name & " VARCHAR(100), " & OOCThemeFieldNames.F_Theme_Type & " NUMBER)")
            If bOK Then MessageAdd("Table " & tSchema & "." & tName & " successfully created.", "DraviLor-->cOracleDB-->CreateThemeTable", Nothing, MsgTypes.Info)
        Catch ex As Exception
            bOK = False
            MessageAdd("Error creating Table(" & tSchema & "." & tName & ")", "DraviLor-->cOracleDB-->CreateAttTable", Err)
        End Try
        Return bOK
    End Function

    ''' <summary>
    ''' Same steps as CreateGeomTable, except that F_ANN_ID is a plain NUMBER without a primary key;
    ''' the trigger from CreateAutoVal fills it.
    ''' </summary>
    Private Function CreateAnnotationTable(tSchema As String, tName As String, tExtents As Double())
        Dim bOK As Boolean
        Try
            bOK = db.RunNonQuery("Create TABLE " & tSchema & "." & tName & "(" & OOCAnnFieldNames.F_AnnID & " NUMBER, " & OOCAnnFieldNames.F_ExtID & " NUMBER, " & OOCAnnFieldNames.F_ThemeID & " NUMBER, " & OOCAnnFieldNames.F_Geom_ID & " NUMBER, " & OOCAnnFieldNames.F_SDOGEOMETRY & " MDSYS.SDO_GEOMETRY, " & OOCAnnFieldNames.F_Rotation & " NUMBER, " & OOCAnnFieldNames.F_OffsetX & " NUMBER, " & OOCAnnFieldNames.F_OffsetY & " NUMBER, " & OOCAnnFieldNames.F_OffsetZ & " NUMBER, " & OOCAnnFieldNames.F_ValidFrom & " VARCHAR(14), " & OOCAnnFieldNames.F_ValidTo & " VARCHAR(14))")

            If bOK Then bOK = CreateAutoVal(tSchema, tName, OOCAnnFieldNames.F_AnnID, 1)

            If bOK Then MessageAdd("Table " & tSchema & "." & tName & " successfully created.", "DraviLor-->cOracleDB-->CreateAnnotationTable", Nothing, MsgTypes.Info)
            If bOK Then bOK = InsertMetadata(tSchema, tName, OOCAnnFieldNames.F_SDOGEOMETRY, MABaseApp.GeomTolerance, tExtents(0), tExtents(1), tExtents(2), tExtents(3))

            If bOK Then MessageAdd("Metadata for Table " & tSchema & "." & tName & " successfully created.", "DraviLor-->cOracleDB-->CreateAnnTable", Nothing, MsgTypes.Info)

        Catch ex As Exception
            bOK = False
            MessageAdd("Error creating Table(" & tSchema & "." & tName & ")", "DraviLor-->cOracleDB-->CreateAttTable", Err)
        End Try
        Return bOK
    End Function

    '  Leere table für die die Struktur aus den Config-Projekten angehängt wird
    Private Sub CreateEmptyTable(tSchema As String, tName As String)

        ' Only F_ID exists at first. WriteStructure2Oracle adds the DataTable's columns afterwards
        ' and writes 0 into F_ID for every row.
        db.RunNonQuery("Create TABLE " & tSchema & "." & tName & "(F_ID NUMBER)")


    End Sub

#Region "Metadata und Trigger machen"
    ''' <summary>
    ''' inc becomes the INCREMENT BY value; the start value and other options are left to the
    ''' database defaults.
    ''' </summary>
    Private Function createSequence(Schema As String, SeqName As String, Optional inc As Integer = 1) As Boolean
        Dim statement As String = ""
        statement &= "CREATE SEQUENCE " & Schema & "." & SeqName & " INCREMENT BY " & inc.ToString
        Return db.RunNonQuery(statement)
    End Function

    ''' <summary>
    ''' Combines a sequence with a before-insert trigger so that FieldName gets the next sequence
    ''' value on every insert. IncVal arrives as text and is converted to the Integer increment.
    ''' Names are cut to 24 characters: schema ABC with T_GEOMS and F_GEOM_ID gives
    ''' ABC_T_GEOMS_F_GEOM_ID_IN, and the trigger TRG_T_GEOMS.
    ''' </summary>
    Public Function CreateAutoVal(Schema As String, Tablename As String, FieldName As String, IncVal As String) As Boolean
        Dim bOK As Boolean = True

        'Sequence für Objekt-ID erzeugen
        Dim SeqName As String = Left(Schema & "_" & Tablename & "_" & FieldName & "_INC", 24)
        bOK = createSequence(Schema, SeqName, IncVal)
        If bOK Then bOK = CreateTrigger(Schema, Left("TRG_" & Tablename, 24), Tablename, FieldName, SeqName)

        Return bOK
    End Function

    ''' <summary>
    ''' Builds a PL/SQL row trigger that selects nextval from the sequence and assigns it to
    ''' :new.Fieldname before each insert, so any value the INSERT supplies for that column is
    ''' replaced. CREATE OR REPLACE lets the statement be rerun on an existing trigger.
    ''' </summary>
    Private Function CreateTrigger(Schema As String, TriggerName As String, TableName As String, Fieldname As String, SequenceName As String) As Boolean
        Dim statement As String = ""
        statement &= "CREATE OR REPLACE TRIGGER " & Schema & "." & TriggerName
        statement &= " before insert on " & Schema & "." & TableName & " "
        statement &= "for each row"
        statement &= " declare "
        statement &= "seq_val number;"
        statement &= "begin "
        statement &= "Select " & Schema & "." & SequenceName & ".nextval "
        statement &= "into seq_val from dual;"
        statement &= ":new." & Fieldname & ":=seq_val;"
        statement &= "end;"
        Return db.RunNonQuery(statement)
    End Function

    ''' <summary>
    ''' Creates an R-tree spatial index under the name given by the caller, for example
    ''' T_GEOMS_INDX. The column needs spatial metadata first, which is why InsertMetadata calls
    ''' this only after its insert succeeded.
    ''' </summary>
    Private Function createSpatialIndex(Schema As String, IndexName As String, TableName As String, FieldName As String, LLX As Integer, LLY As Integer, URX As Integer, URY As Integer) As Boolean
        Dim statement As String = ""
        statement &= "CREATE INDEX " & Schema & "." & IndexName & " ON " & TableName & "(" & FieldName & ") INDEXTYPE is MDSYS.SPATIAL_INDEX "
        statement &= "PARAMETERS ('SDO_INDX_DIMS=2 SDO_RTR_PCTFREE=0 SDO_FANOUT=40 SDO_COMMIT_INTERVAL=512 INITIAL=64K NEXT=64K MAXEXTENTS=UNLIMITED')"

        Return db.RunNonQuery(statement)
    End Function


    ''' <summary>
    ''' Writes metadata directly into the MDSYS table with an explicit owner column, whereas
    ''' InsertMetadata uses the current user's view.
    ''' </summary>
    Private Function MakeEntryinMetaTable(Schema As String, Tablename As String, FieldName As String, Tolerance As Double, LLX As Integer, LLY As Integer, URX As Integer, URY As Integer) As Boolean
        Dim statement As String = "INSERT INTO MDSYS.SDO_GEOM_METADATA_TABLE VALUES" &
            "('" & Schema & "','" & Tablename & "','" & FieldName & "'," &
                " MDSYS.SDO_DIM_ARRAY(MDSYS.SDO_DIM_ELEMENT('X', " & LLX.ToString & ", " & URX.ToString & ", " & Tolerance.ToString.Replace(",", ".") & ")," &
                    "MDSYS.SDO_DIM_ELEMENT('Y', " & LLY.ToString & ", " & URY.ToString & ", " & Tolerance.ToString.Replace(",", ".") & ")),NULL" &
                        ")"
        Return db.RunNonQuery(statement)
    End Function


    ''' <summary>
    ''' Registers the column's bounds and tolerance in USER_SDO_GEOM_METADATA, which belongs to the
    ''' connected user. It then builds the spatial index when MakeIndex is set and the insert
    ''' succeeded. Commas are replaced by dots so that a locale with decimal commas still yields SQL
    ''' numbers; for example, a tolerance printed as 0,005 becomes 0.005.
    ''' </summary>
    Private Function InsertMetadata(Schema As String, Tablename As String, FieldName As String, Tolerance As Double, LLX As Integer, LLY As Integer, URX As Integer, URY As Integer, Optional MakeIndex As Boolean = True) As Boolean
        Dim bOK As Boolean
        Dim statement As String = "INSERT INTO USER_SDO_GEOM_METADATA VALUES" &
             "('" & Tablename & "','" & FieldName & "'," &
                " MDSYS.SDO_DIM_ARRAY(MDSYS.SDO_DIM_ELEMENT('X', " & LLX.ToString.Replace(",", ".") & ", " & URX.ToString.Replace(",", ".") & ", " & Tolerance.ToString.Replace(",", ".") & ")," &
                    "MDSYS.SDO_DIM_ELEMENT('Y', " & LLY.ToString.Replace(",", ".") & ", " & URY.ToString.Replace(",", ".") & ", " & Tolerance.ToString.Replace(",", ".") & ")),NULL" &
                        ")"
        bOK = db.RunNonQuery(statement)


        ' Logged whether or not the insert worked.
        MessageAdd("Metadaten in SDO_Geom_METADATA VALUES eingetragen", "InsertMetadata")
        If bOK Then
            If MakeIndex Then
                bOK = createSpatialIndex(Schema, Tablename & "_INDX", Tablename, FieldName, LLX, LLY, URX, URY)
                MessageAdd("SpatialIndex _INDX erstellt" & "(" & bOK.ToString & ")", "InsertMetadata")
            End If
        End If
        Return bOK
    End Function

#End Region


    ' Schreiben einer Datenstruktur in eine Tabelle (Tablespalten = Dataspalten)
    ' Die DataTable ist dabei im Aufruf unabhängig gebaut worden
    Public Sub WriteStructure2Oracle(Tablename As String, dt As DataTable)
        ' Replaces the table's content with the DataTable's rows. It creates the table if it is
        ' missing, deletes all rows, adds missing columns, then inserts each row with F_ID 0.
        Try
            If Not Connected Then Connect()
            'Table anlegen wenn noch nicht vorhanden
            If CheckTable(pSchema, Tablename) = False Then
                CreateEmptyTable(pSchema, Tablename)
            End If
            ' All rows are removed before writing, so the table ends up holding only the rows of
            ' dt.
            db.RunNonQuery("DELETE FROM " & Tablename)

            Dim GeomTableFields As Collection = GetFieldsFromTable(Me.Schema, Tablename)
            Dim Params As List(Of TORTERIO_SpatialClasses.TORTERIOParameter) = New List(Of TORTERIO_SpatialClasses.TORTERIOParameter)()

            'Table ergaenzen falls noetig
            For i As Integer = 0 To dt.Columns.Count - 1
                If GeomTableFields.Contains(dt.Columns(i).ColumnName) = False Then
                    ' String columns get a VARCHAR of the column's MaxLength, or of 200 when
                    ' MaxLength is not positive; all other types become NUMBER.
                    If dt.Columns(i).DataType Is GetType(String) Then
                        AddField2Table(pSchema, Tablename, dt.Columns(i).ColumnName, "VARCHAR(" & IIf(dt.Columns(i).MaxLength > 0, dt.Columns(i).MaxLength, 200) & ")")
                    Else
                        AddField2Table(pSchema, Tablename, dt.Columns(i).ColumnName, "NUMBER")
                    End If
                End If
                ' This first list only carries column names for building the statement; the values
                ' are supplied row by row below.
                Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter(dt.Columns(i).ColumnName, ""))
            Next

            Dim statement As String = "INSERT INTO " & Tablename & "(F_ID, "
            For i As Integer = 0 To Params.Count - 1
                statement = statement & dt.Columns(i).ColumnName & ", "
            Next
            ' Drops the trailing comma and space, so "INSERT INTO X(F_ID, A, B, " becomes "INSERT
            ' INTO X(F_ID, A, B". With no columns it leaves "INSERT INTO X(F_ID".
            statement = statement.Substring(0, Len(statement) - 2)


            statement = statement & ") VALUES(0, @"
            For i As Integer = 0 To Params.Count - 1
                statement = statement & "PARAM_" & Params(i).Name & ", @"
            Next
            ' Cuts the dangling ", @", so columns A and B give "VALUES(0, @PARAM_A, @PARAM_B"
            ' before the closing bracket is added.
            statement = Left(statement, Len(statement) - 3)

            statement = statement & ")"


            For i As Integer = 0 To dt.Rows.Count - 1
                Params = New List(Of TORTERIO_SpatialClasses.TORTERIOParameter)()
                'alle Felder aufmachen und jeweils als Parameter hinzufügen (Parameterwerte beginnen mit PARAM_ vor dem Namen)
                For j As Integer = 0 To dt.Columns.Count - 1
                    ' Parameter names carry the PARAM_ prefix to match the placeholders; the
                    ' values are passed as they appear in the row.
                    Params.Add(New TORTERIO_SpatialClasses.TORTERIOParameter("PARAM_" & dt.Columns(j).ColumnName, dt.Rows(i).Item(j)))
                Next
                db.SaveGeom(statement, Params)
            Next
        Catch ex As Exception
            ' Any error, including one in a single row, ends the write and leaves the rows
            ' inserted so far in place.
            MessageAdd("Error Writing OOCConfigStructure to Oracle", "DraviLor-->cOraConn-->WriteStructure2Oracle", Err)
        End Try

    End Sub


End Class
End Namespace
