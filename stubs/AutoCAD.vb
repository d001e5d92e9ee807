' Stand-in for AutoCAD (Autodesk.AutoCAD.ApplicationServices): a plain document manager with one
' active document, so that the control can be hosted without the CAD program.
Namespace Autodesk.AutoCAD.ApplicationServices

    Public NotInheritable Class Application
        Public Shared ReadOnly Property DocumentManager As New DocumentCollection
    End Class

    Public Class DocumentCollection
        Public ReadOnly Property MdiActiveDocument As New Document
    End Class

    Public Class Document
    End Class

End Namespace
