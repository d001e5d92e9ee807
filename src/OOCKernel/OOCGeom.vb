Namespace OOCKernel.OOCGeom

    ''' <summary>
    ''' Only the sample annotation's vertex sets rotation; the save test reads it back as
    ''' F_ROTATION.
    ''' </summary>
    Public Class OOCVertex
        Public x As Double
        Public y As Double
        Public rotation As Double

        Public Sub New(x As Double, y As Double, Optional rotation As Double = 0)
            Me.x = x
            Me.y = y
            Me.rotation = rotation
        End Sub
    End Class

    Public Class OOCAttribute
        Public Name As String
        Public value As String

        Public Sub New(Name As String, value As String)
            Me.Name = Name
            Me.value = value
        End Sub
    End Class

    Public MustInherit Class OOCGeomBase
        Public Property ExternalID As Long
        ' 1-basiert, Elemente vom Typ OOCAttribute
        Public Property Attributes As New Collection
        Public Property Vertizes As New List(Of OOCVertex)
        Public Property ChildObjects As New List(Of OOCGeomBase)

        ' Knoten, Linien und Annotations haben keine Fläche
        Public Overridable ReadOnly Property Area As Double
            Get
                Return 0
            End Get
        End Property
    End Class

    Public Class OOCGeomNode
        Inherits OOCGeomBase
    End Class

    Public Class OOCGeomArc
        Inherits OOCGeomBase
    End Class

    Public Class OOCGeomPoly
        Inherits OOCGeomBase

        ' Fläche des Umrings (Gaußsche Trapezformel) abzüglich der Löcher (ChildObjects)
        Public Overrides ReadOnly Property Area As Double
            Get
                Dim A As Double = 0
                For i As Integer = 0 To Vertizes.Count - 1
                    ' Mod wraps the last index to the first, closing the ring without a repeated
                    ' point. An empty list runs no iteration and gives 0.
                    Dim N As OOCVertex = Vertizes((i + 1) Mod Vertizes.Count)
                    A += Vertizes(i).x * N.y - N.x * Vertizes(i).y
                Next
                ' Abs makes the orientation irrelevant. For the ring 0,0 100,0 100,50 0,50 the
                ' terms sum to 0 + 5000 + 5000 + 0, so the area is 5000.
                A = Math.Abs(A) / 2
                ' Each child's own Area is subtracted: 100 for a polygon hole, 0 for a child of
                ' any other kind.
                For Each C As OOCGeomBase In ChildObjects
                    A -= C.Area
                Next
                Return A
            End Get
        End Property
    End Class

    Public Class OOCGeomAnnotation
        Inherits OOCGeomBase
        ''' <summary>
        ''' In the save test this object's ExternalID is stored as the annotation's F_GEOM_ID.
        ''' </summary>
        Public Property ParentObject As OOCGeomBase
        Public Property OffsetX As Double
        Public Property OffsetY As Double
        Public Property OffsetZ As Double
    End Class

End Namespace
