''' <summary>
''' The host's part: holds UCOracle, calls Init with the (stand-in) AutoCAD document manager and
''' hands in the sample themes and the OOC configuration.
''' </summary>
Public Class HostForm
    Inherits Form

    Public ReadOnly Property OracleControl As New UCOracle With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "TORTERIO OoC – Oracle"
        ClientSize = New Size(560, 900)
        Controls.Add(OracleControl)
        OracleControl.Init(Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager)
        OracleControl.Themes = SampleData.Themes()
        OracleControl.OOCConfigData = SampleData.ConfigData()
    End Sub
End Class

Module Program
    Sub Main()
        Application.Run(New HostForm)
    End Sub
End Module
