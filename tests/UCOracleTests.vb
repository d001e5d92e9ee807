Imports Autodesk.AutoCAD.ApplicationServices
Imports TORTERIO.OOC.My

Public Class UCOracleTests

    <Fact>
    Public Sub InitSetsDKMStatesAndGivesTheActiveDocument()
        ' A fresh control has no document until Init is called, so the null check must come before
        ' Init.
        Dim UC As New UCOracle
        Assert.Null(UC.AcadDoc)
        Assert.True(UC.Init(Application.DocumentManager))
        Assert.Same(Application.DocumentManager.MdiActiveDocument, UC.AcadDoc)
        ' Searches nested child controls too and takes the first match, since the list sits inside
        ' containers.
        Dim L = DirectCast(UC.Controls.Find("LST_DKMLayer", True)(0), CheckedListBox)
        ' The six items alternate by index: 0, 2 and 4 are Unchecked, while 1, 3 and 5 are
        ' Indeterminate.
        Assert.Equal({CheckState.Unchecked, CheckState.Indeterminate, CheckState.Unchecked, CheckState.Indeterminate, CheckState.Unchecked, CheckState.Indeterminate},
                     Enumerable.Range(0, 6).Select(Function(I) L.GetItemCheckState(I)).ToArray())
    End Sub

    <Fact>
    Public Sub LoginIsSavedRestoredAndLoaded()
        Using F As HostForm = Host()
            SetLogin(F, "dbhost", "someone", "secret")
            Click(F, "cmdSaveSettings")
            ' Overwriting the fields after the save proves that the reload reads the stored
            ' values, not the text still in the boxes.
            SetLogin(F, "other", "other", "other")
            Click(F, "cmdReloadOldSettings")
            Assert.Equal({"dbhost", "someone", "secret"}, {"TXT_TNSName", "txtUserName", "txtPassword"}.Select(Function(N) Find(Of TextBox)(F, N).Text))
            ' A second, newly built host form must show the same login, so the saved values
            ' outlast the first form.
            Using G As HostForm = Host()
                Assert.Equal({"dbhost", "someone", "secret"}, {"TXT_TNSName", "txtUserName", "txtPassword"}.Select(Function(N) Find(Of TextBox)(G, N).Text))
            End Using
            ' the pre/post save SQL file names outlast the save
            MySettings.Default.Reload()
            Assert.Equal({"PreSaveSQL.sql", "PostSaveSQL.sql"}, {MySettings.Default.as_PreSaveSQL, MySettings.Default.as_PostSaveSQL})
            ' the password is not stored as plain text
            Assert.NotEqual("secret", MySettings.Default.as_Password)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionTestReportsSuccessAndFailure()
        Using F As HostForm = Host()
            SetLogin(F, "localhost", "TORTERIO_Test", "aaa")
            ' Passes only where a database at localhost accepts these credentials; exactly one
            ' message is expected.
            Assert.Equal({"Connection Successfull: Connection successfull opened!"}, Boxes(Sub() Click(F, "cmdConTest")))
            SetLogin(F, "localhost", "TORTERIO_Test", "wrong")
            Dim Shown = Boxes(Sub() Click(F, "cmdConTest"))
            Assert.Single(Shown)
            Assert.StartsWith("Connection could not be opened!: A Problem occured when opening the Connection!", Shown(0))
            ' The text from the server is appended after the fixed prefix, so the check uses
            ' StartsWith and Contains.
            Assert.Contains("Access denied", Shown(0))
        End Using
    End Sub

    <Fact>
    Public Sub ThemeListHasOneCheckedEntryPerGroup()
        Using F As HostForm = Host()
            Dim L = Find(Of CheckedListBox)(F, "lstThemes")
            ' The initial checked order is asserted, and the items must be strings for the cast.
            Assert.Equal({"Kataster", "Topographie"}, L.CheckedItems.Cast(Of String))
            Click(F, "CMD_UncheckAll")
            Assert.Empty(L.CheckedItems)
            Click(F, "CMD_CheckAll")
            ' Check-all yields two, the same count as the initial state.
            Assert.Equal(2, L.CheckedItems.Count)
        End Using
    End Sub

    <Fact>
    Public Sub UnsupportedDKMLayersShowANotice()
        Using F As HostForm = Host()
            Dim Unsupported = {"Grundstücksnummern", "Hausnummern", "Nutzungssymbole"}.Select(Function(N) "Option noch nicht unterstützt!: " & N & " wird noch nicht unterstützt.")
            ' Check-all and uncheck-all both raise the same three notices, in this order.
            Assert.Equal(Unsupported, Boxes(Sub() Click(F, "CMD_DKMLoad_CheckAll")))
            Assert.Equal(Unsupported, Boxes(Sub() Click(F, "CMD_DKMLoad_UnCheckAll")))
            ' Checking item 0 alone raises no notice, so that layer is supported.
            Assert.Empty(Boxes(Sub() Find(Of CheckedListBox)(F, "LST_DKMLayer").SetItemChecked(0, True)))
        End Using
    End Sub

End Class
