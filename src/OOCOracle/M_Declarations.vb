Imports TORTERIO.OOC.OOCKernel

Namespace OOCOracle
''' <summary>
''' Holds the table and column names that cOraConn pastes into its SQL text. Every name is upper
''' case, the form GetFieldsFromTable uses when it compares table names.
''' </summary>
Module M_Declarations
#Region "Strings"

    Const DeliminatorAttributes As String = ";"

    ' Geometrien mit der Zeile ihres Themas aus der OOC-Objektstruktur
    Public Const V_Geoms2Struct_SQL As String = "SELECT * FROM T_GEOMS JOIN T_OOCSTRUCTURE USING (F_THEME_ID)"

#End Region

#Region "Strukturen"

    Public Class OOCTableNames
        Public Const T_Themes As String = "T_THEMES"
        Public Const T_Geoms As String = "T_GEOMS"
        Public Const T_Annotations As String = "T_ANNOTATIONS"
        Public Const T_OOCBPLTEXTE As String = "T_OOCBPLTEXTE"
        Public Const T_OOCStructure As String = "T_OOCSTRUCTURE"
        ''' <summary>
        ''' Names the view that OOCThemesSave builds from V_Geoms2Struct_SQL after a save, and only
        ''' when the view does not exist yet.
        ''' </summary>
        Public Const V_Geoms2Struct As String = "V_GEOMS2STRUCT"
    End Class

    Public Class OOCThemeFieldNames
        Public Const F_Theme_ID As String = "F_THEME_ID"
        Public Const F_Theme_Name As String = "F_THEME_NAME"
        Public Const F_Theme_Type As String = "F_THEME_TYPE"
    End Class

    Public Class OOCGeomFieldNames
        Public Const F_Geom_ID As String = "F_GEOM_ID"
        Public Const F_ExtID As String = "F_EXT_ID"
        ''' <summary>
        ''' Same text as OOCThemeFieldNames.F_Theme_ID, so geometries, annotations and themes share
        ''' one theme column. The USING join in V_Geoms2Struct_SQL relies on this name.
        ''' </summary>
        Public Const F_ThemeID As String = "F_THEME_ID"
        Public Const F_SDOGEOMETRY As String = "F_SDOGEOMETRY"
        Public Const F_ValidFrom As String = "F_VALIDFROM"
        Public Const F_ValidTo As String = "F_VALIDTO"
        Public Const F_FLAECHE As String = "F_FLAECHE"
    End Class

    Public Class OOCAnnFieldNames
        Public Const F_AnnID As String = "F_ANN_ID"
        Public Const F_ExtID As String = "F_EXT_ID"
        Public Const F_ThemeID As String = "F_THEME_ID"
        ''' <summary>
        ''' Filled with the ExternalID of the annotation's parent geometry, or with an empty string
        ''' when it has none. It is not a T_GEOMS row ID.
        ''' </summary>
        Public Const F_Geom_ID As String = "F_GEOM_ID"
        Public Const F_SDOGEOMETRY As String = "F_SDOGEOMETRY"
        ''' <summary>
        ''' Taken from the rotation of the annotation's first vertex when saving.
        ''' </summary>
        Public Const F_Rotation As String = "F_ROTATION"
        Public Const F_OffsetX As String = "F_OFFSETX"
        Public Const F_OffsetY As String = "F_OFFSETY"
        Public Const F_OffsetZ As String = "F_OFFSETZ"
        Public Const F_ValidFrom As String = "F_VALIDFROM"
        Public Const F_ValidTo As String = "F_VALIDTO"
    End Class

#End Region
End Module
End Namespace
