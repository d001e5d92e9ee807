Namespace OOCKernel
    Public Module MABaseApp
        ' Toleranz der Geometrien (Koordinateneinheiten), u.a. für die Oracle-Metadaten
        Public GeomTolerance As Double = 0.005
    End Module
End Namespace
