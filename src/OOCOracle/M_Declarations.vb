Imports TORTERIO.OOC.OOCKernel

Namespace OOCOracle
Module M_Declarations
#Region "Strings"

    Const DeliminatorAttributes As String = ";"

#End Region

#Region "Strukturen"
#End Region
End Module
End Namespace
