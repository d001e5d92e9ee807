''' <summary>Sample themes in two groups and an OOC configuration with the object structure table.</summary>
Public Module SampleData

    ''' <summary>
    ''' Pairs a flat list of coordinates into vertices with rotation 0. Integer division drops an
    ''' odd trailing value, so (0, 0, 100, 0) gives two vertices, (0,0) and (100,0).
    ''' </summary>
    Private Function Vertizes(ParamArray XY As Double()) As List(Of OOCVertex)
        Return Enumerable.Range(0, XY.Length \ 2).Select(Function(I) New OOCVertex(XY(2 * I), XY(2 * I + 1))).ToList()
    End Function

    ''' <summary>
    ''' Builds new objects on every call, three themes in all: Grundstücke and Grenzpunkte in group
    ''' Kataster, Wege in Topographie.
    ''' </summary>
    Public Function Themes() As TORTERIOArray
        ' Gruppe Kataster: Grundstück mit Loch und Beschriftung, Grenzpunkt
        Dim Parcel As New OOCGeomPoly With {.ExternalID = 1001, .Vertizes = Vertizes(0, 0, 100, 0, 100, 50, 0, 50)}
        ' A 10 by 10 hole in the 100 by 50 ring. OOCGeomPoly.Area subtracts its 100 from 5000,
        ' which gives the 4900 that the save test reads back.
        Parcel.ChildObjects.Add(New OOCGeomPoly With {.Vertizes = Vertizes(10, 10, 20, 10, 20, 20, 10, 20)})
        Parcel.Attributes.Add(New OOCAttribute("GST_NR", "123/4"))
        Parcel.Attributes.Add(New OOCAttribute("NUTZUNG", "Bauland"))
        ' The save test expects no T_GEOMS column for this attribute, unlike GST_NR and NUTZUNG.
        Parcel.Attributes.Add(New OOCAttribute("OOCSubObj_1", "1002"))
        ' The one vertex carries rotation 0.5. In the save test the parent's ExternalID 1001 comes
        ' back as the annotation's F_GEOM_ID.
        Dim Label As New OOCGeomAnnotation With {.ExternalID = 1003, .ParentObject = Parcel, .OffsetX = 1, .OffsetY = 2, .Vertizes = New List(Of OOCVertex) From {New OOCVertex(50, 25, 0.5)}}
        Dim Parcels As New cOOCTheme With {.ID = 1, .Name = "Grundstücke", .Type = 3, .Group = "Kataster"}
        Parcels.GeomObjects.Add(Parcel)
        Parcels.AnnotationObjects.Add(Label)

        Dim Point As New OOCGeomNode With {.ExternalID = 2001, .Vertizes = Vertizes(0, 0)}
        Point.Attributes.Add(New OOCAttribute("PUNKTNR", "17"))
        Dim Points As New cOOCTheme With {.ID = 2, .Name = "Grenzpunkte", .Type = 1, .Group = "Kataster"}
        Points.GeomObjects.Add(Point)

        ' Gruppe Topographie: Weg
        Dim Paths As New cOOCTheme With {.ID = 3, .Name = "Wege", .Type = 2, .Group = "Topographie"}
        Paths.GeomObjects.Add(New OOCGeomArc With {.ExternalID = 3001, .Vertizes = Vertizes(0, 60, 100, 60, 120, 80)})

        Return New TORTERIOArray From {Parcels, Points, Paths}
    End Function

    Public Function ConfigData() As OOCConfigData
        Dim Tree As New DataTable("OOCObjectTreeToTable")
        Tree.Columns.Add("F_THEME_ID", GetType(Integer))
        ' MaxLength 50 reappears as varchar 50 in T_OOCSTRUCTURE. F_GROUP sets none and comes out
        ' as varchar 200.
        Tree.Columns.Add("F_NAME", GetType(String)).MaxLength = 50
        Tree.Columns.Add("F_GROUP", GetType(String))
        ' Calls Themes() again, so the rows match the themes' ids and order, but the objects are
        ' separate instances.
        For Each T As cOOCTheme In Themes()
            Tree.Rows.Add(T.ID, T.Name, T.Group)
        Next
        Dim Config As New OOCConfigData
        Config.Tables.Add(Tree)
        Return Config
    End Function

End Module
