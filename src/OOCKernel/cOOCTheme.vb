Namespace OOCKernel
    Public Class cOOCTheme
        Public Property ID As Long
        Public Property Name As String = ""
        Public Property Type As Integer
        Public Property Group As String = ""
        ''' <summary>
        ''' GetExtentsFromThemes walks both lists; the save tests find annotations in T_ANNOTATIONS
        ''' and geometries in T_GEOMS.
        ''' </summary>
        Public Property GeomObjects As New TORTERIOArray
        Public Property AnnotationObjects As New TORTERIOArray
    End Class
End Namespace
