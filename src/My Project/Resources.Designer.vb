'------------------------------------------------------------------------------
' Stark typisierte Ressourcen der Resources.resx (Schaltflächenbilder, leere Platzhalter).
'------------------------------------------------------------------------------
Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("TORTERIO.OOC.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ChkBox_ChkOFF_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChkBox_ChkOFF_16x16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChkBox_ChkON_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChkBox_ChkON_16x16"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
