' Holds the Oracle connection settings for TNS name, user and password, and sends theme groups, a
' configuration table and structure tables to Oracle through cOraConn. The settings live in
' My.Settings, and the password is stored as Base64 of a DPAPI blob bound to the current Windows
' user, which SavedPassword reverses. Init must be called with the AutoCAD document collection,
' and its success sets isInitialized, which gates the DKM layer warnings. Assigning Themes
' rebuilds the group list, and the save handlers read the saved settings rather than the text
' boxes. Before an Oracle call, the last message ID is recorded so that only messages raised
' afterwards are shown.
Imports TORTERIO.TORTERIOTools.TORTERIOMessaging
Imports Autodesk.AutoCAD.ApplicationServices
Imports TORTERIO.OOC.OOCKernel
Imports TORTERIO.OOC.OOCOracle
Imports System.Windows.Forms
Imports TORTERIO.OOC.OOCConfig
Imports ACAD = Autodesk.AutoCAD.ApplicationServices.Application
Public Class UCOracle

    ''' <summary>
    ''' Themes whose distinct Group values fill lstThemes; assigned only through the Themes
    ''' property.
    ''' </summary>
    Private pThemes As TORTERIOArray
    Private pOOCConfigData As OOCConfigData
    ''' <summary>
    ''' Stays False while Init sets check states, so the ItemCheck handler shows no message during
    ''' setup.
    ''' </summary>
    Private isInitialized As Boolean
    ''' <summary>
    ''' Each name is wrapped in semicolons so the Contains check in LST_DKMLayer_ItemCheck matches
    ''' whole layer names only, never part of a longer name.
    ''' </summary>
    Const SupportedDKMImps As String = ";Grundstücksgrenzen;Hausgrenzen;Nutzungsgrenzen;"
    Private pAcadDocColl As DocumentCollection
    <DebuggerHidden()>
    Public Function Init(ByRef AcadDocColl As DocumentCollection) As Boolean
        ' Any exception, for example from an LST_DKMLayer with fewer than six items, returns False
        ' and leaves isInitialized False.
        Init = True
        Try
            ' für anwendungsspezifische Initialisierungen, z.B. Connectionobjekt für DB-Verbindungen etc.
            pAcadDocColl = AcadDocColl


            ' Items 1, 3 and 5 are set to indeterminate before isInitialized is True, so the
            ' ItemCheck events these calls raise stay silent.
            LST_DKMLayer.SetItemCheckState(1, CheckState.Indeterminate)
            LST_DKMLayer.SetItemCheckState(3, CheckState.Indeterminate)
            LST_DKMLayer.SetItemCheckState(5, CheckState.Indeterminate)
            isInitialized = True
            Init = True
            Exit Function
        Catch ex As System.Exception
            Init = False
            Exit Function
        End Try
    End Function

#Region "Eigenschaften"

    Public Property Themes() As TORTERIOArray
        Get
            Themes = pThemes
        End Get
        Set(ByVal Value As TORTERIOArray)
            pThemes = Value
            ' Rebuilding at once discards the current checks, and every group comes back checked.
            UpdateThemeList()
        End Set
    End Property

    Public Property OOCConfigData As OOCConfigData
        Get
            Return pOOCConfigData
        End Get
        Set(value As OOCConfigData)
            pOOCConfigData = value
        End Set
    End Property

    ''' <summary>The saved password, decrypted; the setting's default is not encrypted and is given as it stands.</summary>
    Private ReadOnly Property SavedPassword As String
        Get
            Try
                ' Reverses cmdSaveSettings_Click: Base64 decode, DPAPI unprotect for the current
                ' user, then UTF-8 decode.
                Return System.Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(My.Settings.as_Password), Nothing, DataProtectionScope.CurrentUser))
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is CryptographicException
                ' A value that is not Base64, or that this user cannot decrypt, is returned as
                ' plain text.
                Return My.Settings.as_Password
            End Try
        End Get
    End Property

#End Region

#Region "BenutzerInterface"
    Private Sub cmdConTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConTest.Click
        ' Verbindung testen
        Dim X As New cOraConn(TXT_TNSName.Text, txtUserName.Text, txtPassword.Text, "")
        ' An empty return means success; any other text is the error shown to the user.
        Dim isCon As String = X.Connect(False)
        If isCon = "" Then
            MsgBox("Connection successfull opened!", MsgBoxStyle.OkOnly, "Connection Successfull")
        Else
            MsgBox("A Problem occured when opening the Connection!" & vbCrLf & isCon, MsgBoxStyle.Critical, "Connection could not be opened!")
        End If

    End Sub

    Private Sub cmdBuildStructure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBuildStructure.Click
        ' Strukturtabellen aufbauen
        Dim X As New cOraConn(TXT_TNSName.Text, txtUserName.Text, txtPassword.Text, "")
        Dim isCon As String = X.Connect(False)
        If isCon <> "" Then
            MsgBox("Connection could not be opened! Structure couldn't be created!", MsgBoxStyle.Critical, "Connection could not be opened!")
            Exit Sub
        End If
        Dim W As String = ""
        Dim T As String = ""
        ' W and T are shown in the failure message as the failing table and its detail text.
        If X.CheckOOCTables(W, T, Nothing) = True Then
            MsgBox("Structure Successfull created!", MsgBoxStyle.OkOnly, "Structure created")
        Else
            MsgBox("Structure could not be created!" & vbCrLf & "Table: " & W & vbCrLf & T, MsgBoxStyle.Critical, "Structure could not be created!")
        End If

    End Sub

    Private Sub cmdSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveSettings.Click
        ' Einstellungen speichern
        My.Settings.as_TNSName = TXT_TNSName.Text
        My.Settings.as_UserName = txtUserName.Text
        ' das Passwort nur für den angemeldeten Benutzer verschlüsselt ablegen
        My.Settings.as_Password = Convert.ToBase64String(ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(txtPassword.Text), Nothing, DataProtectionScope.CurrentUser))
        ' Without Save the values last only for this session; later Oracle actions read from these
        ' settings.
        My.Settings.Save()
    End Sub

    Private Sub cmdReloadOldSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReloadOldSettings.Click
        ' zuletzt gespeicherte Einstellungen zurückholen
        TXT_TNSName.Text = My.Settings.as_TNSName
        txtUserName.Text = My.Settings.as_UserName
        txtPassword.Text = SavedPassword
    End Sub

    Private Sub UCOracleSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TXT_TNSName.Text = My.Settings.as_TNSName
        txtUserName.Text = My.Settings.as_UserName
        ' The password box is filled with the decrypted value, not the stored Base64 text.
        txtPassword.Text = SavedPassword

        ' Covers the case where Themes was assigned before the control loaded.
        UpdateThemeList()
    End Sub

    Private Sub UpdateThemeList()
        ' When Themes is Nothing, the existing list is left unchanged.
        If Not pThemes Is Nothing Then
            lstThemes.Items.Clear()
            For Each L As cOOCTheme In pThemes
                ' Each group appears once and is checked; themes with groups A, B, A produce two
                ' checked items, A and B.
                If lstThemes.Items.Contains(L.Group) = False Then
                    lstThemes.Items.Add(L.Group, True)
                End If
            Next
        End If
    End Sub

    Private Sub cmdSaveOracle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveOracle.Click
        ' Themen nach Oracle speichern
        Try
            Dim pThemesSave As New TORTERIOArray
            ' Marks the last critical message, so only messages raised by this save are shown
            ' afterwards.
            Dim MLastID As Integer = MessagesLastID(MsgTypes.Critical)
            For Each L As cOOCTheme In pThemes
                For Each C As String In lstThemes.CheckedItems
                    ' A theme is kept when its Group equals any checked list entry.
                    If L.Group = C Then
                        pThemesSave.Add(L)
                    End If
                Next
            Next

            ' Uses the saved settings, so unsaved edits in the text boxes have no effect here.
            Dim X As New cOraConn(My.Settings.as_TNSName, My.Settings.as_UserName, SavedPassword, "")
            If chkDateFromTXT.Checked Then
                ' Both dates are trimmed and cut to 14 characters to match the yyyyMMddHHmmss
                ' layout; a shorter entry makes Substring throw, which the Catch reports.
                X.OOCThemesSave(pThemesSave, txtDateFrom.Text.Trim.Substring(0, 14), txtDateTo.Text.Trim.Substring(0, 14), chk_SetToDate.Checked)
            Else
                ' Without the date option, the start is the current time and the end is left
                ' empty.
                X.OOCThemesSave(pThemesSave, Format(Now, "yyyyMMddHHmmss"), "", chk_SetToDate.Checked)
            End If
            If MessagesErrOccured(MLastID) = True Then MessagesShow(MLastID, MsgTypes.Info, Nothing, False, False)
        Catch ex As System.Exception
            MsgBox("Fehler beim speichern in Oracle" & vbCrLf & vbCrLf & ex.ToString)
        End Try
    End Sub

    Private Sub cmdLoadOracle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoadOracle.Click
    End Sub

    Private Sub gpOraSave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control = True And e.Shift = True And e.KeyCode = Keys.Q Then
            ' Ctrl+Shift+Q toggles whether the empty-tables button is visible.
            cmdEmptyTables.Visible = Not cmdEmptyTables.Visible
        End If
    End Sub

    Private Sub cmdEmptyTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmptyTables.Click
        ' Runs against the saved settings, not the text boxes.
        Dim X As New cOraConn(My.Settings.as_TNSName, My.Settings.as_UserName, SavedPassword, "")
        X.EmptyTables()
    End Sub

    Private Sub txtVersion_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVersion.KeyDown
        If e.Control = True And e.Shift = True And e.KeyCode = Keys.Q Then
            ' The same Ctrl+Shift+Q toggle, handled on txtVersion.
            cmdEmptyTables.Visible = Not cmdEmptyTables.Visible
        End If
    End Sub

    Private Sub cmdLoadOracleTest_Click(sender As Object, e As EventArgs) Handles cmdLoadOracleTest.Click

    End Sub

#End Region

    Public ReadOnly Property AcadDocColl As DocumentCollection
        Get
            AcadDocColl = pAcadDocColl
        End Get
    End Property

    Public ReadOnly Property AcadDoc As Document
        Get
            If Not pAcadDocColl Is Nothing Then
                ' Reads the active document on each access, so the result follows document
                ' switches; it is Nothing before Init.
                AcadDoc = pAcadDocColl.MdiActiveDocument()
            Else
                AcadDoc = Nothing
            End If
        End Get
    End Property

    Private Sub CMD_OOCObjectsTreeToTable_SAVE_Click(sender As Object, e As EventArgs) Handles CMD_OOCObjectsTreeToTable_SAVE.Click
        ' Only critical messages added after this point are shown at the end.
        Dim LastMessID As Integer = TORTERIOTools.TORTERIOMessaging.MessagesLastID(TORTERIOTools.TORTERIOMessaging.MsgTypes.Critical)
        If pOOCConfigData Is Nothing Then
            ' Missing configuration data is reported as a critical message and nothing is written.
            TORTERIOTools.TORTERIOMessaging.MessageAdd("Fehler bei Verbindung zu OOCConfigData", _
                                             "TORTERIO.OOC.UCOracle.CMD_OOCObjectsTreeToTable_SAVE_Click", Nothing, TORTERIOTools.TORTERIOMessaging.MsgTypes.Critical, False, Nothing)
        Else
            ' The typed query name selects the configuration table; a Nothing result skips the
            ' write without a message.
            Dim pOOCObjectsTree As DataTable = pOOCConfigData.getOOCConfigTable(TXT_OOCObjectsTreeToTable_QryName.Text)
            If Not pOOCObjectsTree Is Nothing Then
                Dim X As New cOraConn(My.Settings.as_TNSName, My.Settings.as_UserName, SavedPassword, "")
                X.WriteStructure2Oracle(OOCOracle.M_Declarations.OOCTableNames.T_OOCStructure, pOOCObjectsTree)
            End If
        End If
        ' The message list is shown only when a new critical message arrived during this handler.
        If LastMessID < TORTERIOTools.TORTERIOMessaging.MessagesLastID(TORTERIOTools.TORTERIOMessaging.MsgTypes.Critical) Then TORTERIOTools.TORTERIOMessaging.MessagesShow(LastMessID, TORTERIOTools.TORTERIOMessaging.MsgTypes.Critical, Nothing, False, False)
    End Sub

    Private Sub CMD_CheckAll_Click(sender As Object, e As EventArgs) Handles CMD_CheckAll.Click
        For I As Integer = 0 To lstThemes.Items.Count - 1
            ' Checks every theme group, so the next save includes all themes.
            lstThemes.SetItemChecked(I, True)
        Next
    End Sub

    Private Sub CMD_UncheckAll_Click(sender As Object, e As EventArgs) Handles CMD_UncheckAll.Click
        For I As Integer = 0 To lstThemes.Items.Count - 1
            ' Clears every theme group, so a save now selects no themes.
            lstThemes.SetItemCheckState(I, CheckState.Unchecked)
        Next
    End Sub

    Private Sub CMD_DKMLoad_CheckAll_Click(sender As Object, e As EventArgs) Handles CMD_DKMLoad_CheckAll.Click
        For I As Integer = 0 To LST_DKMLayer.Items.Count - 1
            ' Each change raises ItemCheck, so after Init every unsupported layer shows its own
            ' message box.
            LST_DKMLayer.SetItemChecked(I, True)
        Next
    End Sub

    Private Sub CMD_DKMLoad_UnCheckAll_Click(sender As Object, e As EventArgs) Handles CMD_DKMLoad_UnCheckAll.Click
        For I As Integer = 0 To LST_DKMLayer.Items.Count - 1
            ' Unchecking also raises ItemCheck, so each unsupported layer shows its message here
            ' too.
            LST_DKMLayer.SetItemCheckState(I, CheckState.Unchecked)
        Next
    End Sub

    Private Sub LST_DKMLayer_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles LST_DKMLayer.ItemCheck
        If isInitialized Then
            ' The handler ignores the new check value, so checking and unchecking both warn; for
            ' example, "Hausgrenzen" becomes ";Hausgrenzen;", which is found in the list.
            If SupportedDKMImps.Contains(";" & LST_DKMLayer.Items(e.Index) & ";") = False Then
                MsgBox(LST_DKMLayer.Items(e.Index) & " wird noch nicht unterstützt.", MsgBoxStyle.Information, "Option noch nicht unterstützt!")
            End If
        End If
    End Sub

End Class
