Namespace OOCKernel
    ''' <summary>0-based list of the OOC objects (themes, geometries).</summary>
    Public Class TORTERIOArray
        Inherits ArrayList
    End Class
End Namespace
