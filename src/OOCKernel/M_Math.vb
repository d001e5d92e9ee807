Namespace OOCKernel
    Public Module M_Math

        ''' <summary>
        ''' Ausdehnung {LLX, LLY, URX, URY} über alle Stützpunkte der Themen (Geometrien, Löcher,
        ''' Annotations); ohne Themen oder Stützpunkte {0, 0, 0, 0}.
        ''' </summary>
        Public Function GetExtentsFromThemes(Themes As TORTERIOArray) As Double()
            ' E stays Nothing until the first vertex seeds both corners, so the origin is only
            ' included where a vertex lies there.
            Dim E As Double() = Nothing
            If Not Themes Is Nothing Then
                For Each T As cOOCTheme In Themes
                    For Each G As OOCGeom.OOCGeomBase In T.GeomObjects.ToArray().Concat(T.AnnotationObjects.ToArray())
                        ' Hole vertices count one level deep. For the two Kataster themes the
                        ' result is {0, 0, 100, 50}.
                        For Each V As OOCGeom.OOCVertex In G.Vertizes.Concat(G.ChildObjects.SelectMany(Function(C) C.Vertizes))
                            If E Is Nothing Then
                                E = {V.x, V.y, V.x, V.y}
                            Else
                                E = {Math.Min(E(0), V.x), Math.Min(E(1), V.y), Math.Max(E(2), V.x), Math.Max(E(3), V.y)}
                            End If
                        Next
                    Next
                Next
            End If
            ' With no themes or no vertices at all, four zeros are returned instead of Nothing.
            If E Is Nothing Then E = New Double(3) {}
            Return E
        End Function

    End Module
End Namespace
