Namespace OOCConfig
    ''' <summary>Die Konfigurationstabellen eines OOC-Projekts.</summary>
    Public Class OOCConfigData
        Inherits DataSet

        ''' <summary>Die Tabelle dieses Namens, Nothing wo es keine gibt.</summary>
        Public Function getOOCConfigTable(Name As String) As DataTable
            Return Tables(Name)
        End Function
    End Class
End Namespace
