<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCOracle
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdReloadOldSettings = New System.Windows.Forms.Button()
        Me.cmdSaveSettings = New System.Windows.Forms.Button()
        Me.cmdBuildStructure = New System.Windows.Forms.Button()
        Me.cmdConTest = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPass = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.TXT_TNSName = New System.Windows.Forms.TextBox()
        Me.lblTNS = New System.Windows.Forms.Label()
        Me.cmdEmptyTables = New System.Windows.Forms.Button()
        Me.chkDateFromTXT = New System.Windows.Forms.CheckBox()
        Me.txtDateTo = New System.Windows.Forms.TextBox()
        Me.txtDateFrom = New System.Windows.Forms.TextBox()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdLoadOracle = New System.Windows.Forms.Button()
        Me.cmdSaveOracle = New System.Windows.Forms.Button()
        Me.lstThemes = New System.Windows.Forms.CheckedListBox()
        Me.cmdLoadOracleTest = New System.Windows.Forms.Button()
        Me.PAN_DistTop = New System.Windows.Forms.Panel()
        Me.PAN_OracleLoginProperties = New System.Windows.Forms.Panel()
        Me.Label01 = New System.Windows.Forms.Label()
        Me.TTMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMD_UncheckAll = New System.Windows.Forms.Button()
        Me.CMD_CheckAll = New System.Windows.Forms.Button()
        Me.CMD_OOCObjectsTreeToTable_SAVE = New System.Windows.Forms.Button()
        Me.TXT_OOCObjectsTreeToTable_QryName = New System.Windows.Forms.TextBox()
        Me.CMD_DKMLoad_UnCheckAll = New System.Windows.Forms.Button()
        Me.CMD_DKMLoad_CheckAll = New System.Windows.Forms.Button()
        Me.LST_DKMLayer = New System.Windows.Forms.CheckedListBox()
        Me.chk_SetToDate = New System.Windows.Forms.CheckBox()
        Me.SPLIT_Prop_LoadSave = New System.Windows.Forms.Splitter()
        Me.PAN_OracleLoadSave = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.PAN_OOCObjectTreeSave = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.PAN_DKMLoad = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PAN_OracleLoginProperties.SuspendLayout()
        Me.PAN_OracleLoadSave.SuspendLayout()
        Me.PAN_OOCObjectTreeSave.SuspendLayout()
        Me.PAN_DKMLoad.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdReloadOldSettings
        '
        Me.cmdReloadOldSettings.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.cmdReloadOldSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.cmdReloadOldSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReloadOldSettings.Location = New System.Drawing.Point(108, 110)
        Me.cmdReloadOldSettings.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdReloadOldSettings.Name = "cmdReloadOldSettings"
        Me.cmdReloadOldSettings.Size = New System.Drawing.Size(101, 28)
        Me.cmdReloadOldSettings.TabIndex = 4
        Me.cmdReloadOldSettings.Text = "Verwerfen"
        Me.TTMain.SetToolTip(Me.cmdReloadOldSettings, "Einstellungen zurücksetzen auf zuletzt gespeicherte Version")
        Me.cmdReloadOldSettings.UseVisualStyleBackColor = False
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveSettings.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.cmdSaveSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.cmdSaveSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveSettings.Location = New System.Drawing.Point(213, 110)
        Me.cmdSaveSettings.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(341, 28)
        Me.cmdSaveSettings.TabIndex = 5
        Me.cmdSaveSettings.Text = "Speichern"
        Me.TTMain.SetToolTip(Me.cmdSaveSettings, "Einstellungen speichern")
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'cmdBuildStructure
        '
        Me.cmdBuildStructure.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBuildStructure.BackColor = System.Drawing.Color.Red
        Me.cmdBuildStructure.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.cmdBuildStructure.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.cmdBuildStructure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuildStructure.Location = New System.Drawing.Point(382, 42)
        Me.cmdBuildStructure.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdBuildStructure.Name = "cmdBuildStructure"
        Me.cmdBuildStructure.Size = New System.Drawing.Size(155, 28)
        Me.cmdBuildStructure.TabIndex = 22
        Me.cmdBuildStructure.Text = "Struktur erstellen"
        Me.cmdBuildStructure.UseVisualStyleBackColor = False
        Me.cmdBuildStructure.Visible = False
        '
        'cmdConTest
        '
        Me.cmdConTest.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.cmdConTest.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.cmdConTest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConTest.Location = New System.Drawing.Point(3, 110)
        Me.cmdConTest.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdConTest.Name = "cmdConTest"
        Me.cmdConTest.Size = New System.Drawing.Size(101, 28)
        Me.cmdConTest.TabIndex = 3
        Me.cmdConTest.Text = "Verb. testen"
        Me.TTMain.SetToolTip(Me.cmdConTest, "Verbindung zu Datenquellen testen")
        Me.cmdConTest.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Location = New System.Drawing.Point(119, 78)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(435, 22)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.Text = "aaa"
        Me.TTMain.SetToolTip(Me.txtPassword, "Login Passwort für DB-Server")
        '
        'lblPass
        '
        Me.lblPass.AutoSize = True
        Me.lblPass.Location = New System.Drawing.Point(0, 81)
        Me.lblPass.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPass.Name = "lblPass"
        Me.lblPass.Size = New System.Drawing.Size(65, 17)
        Me.lblPass.TabIndex = 19
        Me.lblPass.Text = "Passwort"
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserName.Location = New System.Drawing.Point(119, 52)
        Me.txtUserName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(435, 22)
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.Text = "TORTERIO_Test"
        Me.TTMain.SetToolTip(Me.txtUserName, "Login-Name am DB-Server")
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(0, 55)
        Me.lblUser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(65, 17)
        Me.lblUser.TabIndex = 17
        Me.lblUser.Text = "Benutzer"
        '
        'TXT_TNSName
        '
        Me.TXT_TNSName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_TNSName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_TNSName.Location = New System.Drawing.Point(119, 26)
        Me.TXT_TNSName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TXT_TNSName.Name = "TXT_TNSName"
        Me.TXT_TNSName.Size = New System.Drawing.Size(435, 22)
        Me.TXT_TNSName.TabIndex = 0
        Me.TTMain.SetToolTip(Me.TXT_TNSName, "DBServer-Verbindungsname (von Administrator anzugeben)")
        '
        'lblTNS
        '
        Me.lblTNS.AutoSize = True
        Me.lblTNS.Location = New System.Drawing.Point(0, 26)
        Me.lblTNS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTNS.Name = "lblTNS"
        Me.lblTNS.Size = New System.Drawing.Size(114, 17)
        Me.lblTNS.TabIndex = 15
        Me.lblTNS.Text = "Connectionstring"
        '
        'cmdEmptyTables
        '
        Me.cmdEmptyTables.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEmptyTables.BackColor = System.Drawing.Color.Red
        Me.cmdEmptyTables.Location = New System.Drawing.Point(304, 144)
        Me.cmdEmptyTables.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdEmptyTables.Name = "cmdEmptyTables"
        Me.cmdEmptyTables.Size = New System.Drawing.Size(131, 28)
        Me.cmdEmptyTables.TabIndex = 27
        Me.cmdEmptyTables.Text = "Tabellen leeren"
        Me.cmdEmptyTables.UseVisualStyleBackColor = False
        Me.cmdEmptyTables.Visible = False
        '
        'chkDateFromTXT
        '
        Me.chkDateFromTXT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDateFromTXT.AutoSize = True
        Me.chkDateFromTXT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkDateFromTXT.Location = New System.Drawing.Point(3, 289)
        Me.chkDateFromTXT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkDateFromTXT.Name = "chkDateFromTXT"
        Me.chkDateFromTXT.Size = New System.Drawing.Size(177, 21)
        Me.chkDateFromTXT.TabIndex = 26
        Me.chkDateFromTXT.Text = "Datum-Überschreibung:"
        Me.TTMain.SetToolTip(Me.chkDateFromTXT, "wenn aktiviert, werden die OOC-Daten" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mit " &
        "nebenstehendem Gültigkeitsdatum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "gespeichert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wenn nicht akti" &
        "viert, erhalten die zu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speichernden Daten die Gültigkeit " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vo" &
        "n heute bis unendlich.")
        Me.chkDateFromTXT.UseVisualStyleBackColor = True
        Me.chkDateFromTXT.Visible = False
        '
        'txtDateTo
        '
        Me.txtDateTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDateTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateTo.Location = New System.Drawing.Point(179, 289)
        Me.txtDateTo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.Size = New System.Drawing.Size(123, 22)
        Me.txtDateTo.TabIndex = 23
        Me.txtDateTo.Text = "20060228165000"
        Me.txtDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TTMain.SetToolTip(Me.txtDateTo, "Enddatum im Format JJJJMMTTHHMMSS")
        Me.txtDateTo.Visible = False
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDateFrom.Location = New System.Drawing.Point(179, 262)
        Me.txtDateFrom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.Size = New System.Drawing.Size(123, 22)
        Me.txtDateFrom.TabIndex = 22
        Me.txtDateFrom.Text = "20060228165000"
        Me.txtDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TTMain.SetToolTip(Me.txtDateFrom, "Startdatum im Format JJJJMMTTHHMMSS")
        Me.txtDateFrom.Visible = False
        '
        'txtVersion
        '
        Me.txtVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVersion.Location = New System.Drawing.Point(180, 325)
        Me.txtVersion.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(123, 22)
        Me.txtVersion.TabIndex = 21
        Me.txtVersion.Text = "20060228165000"
        Me.txtVersion.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 327)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Gültigkeitsdatum f. Abfrage"
        Me.Label1.Visible = False
        '
        'cmdLoadOracle
        '
        Me.cmdLoadOracle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoadOracle.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.cmdLoadOracle.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.cmdLoadOracle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLoadOracle.Location = New System.Drawing.Point(307, 321)
        Me.cmdLoadOracle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdLoadOracle.Name = "cmdLoadOracle"
        Me.cmdLoadOracle.Size = New System.Drawing.Size(249, 28)
        Me.cmdLoadOracle.TabIndex = 19
        Me.cmdLoadOracle.Text = "Laden"
        Me.cmdLoadOracle.UseVisualStyleBackColor = True
        Me.cmdLoadOracle.Visible = False
        '
        'cmdSaveOracle
        '
        Me.cmdSaveOracle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveOracle.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.cmdSaveOracle.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.cmdSaveOracle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveOracle.Location = New System.Drawing.Point(307, 262)
        Me.cmdSaveOracle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSaveOracle.Name = "cmdSaveOracle"
        Me.cmdSaveOracle.Size = New System.Drawing.Size(248, 52)
        Me.cmdSaveOracle.TabIndex = 18
        Me.cmdSaveOracle.Text = "Speichern"
        Me.cmdSaveOracle.UseVisualStyleBackColor = True
        '
        'lstThemes
        '
        Me.lstThemes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstThemes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstThemes.FormattingEnabled = True
        Me.lstThemes.IntegralHeight = False
        Me.lstThemes.Location = New System.Drawing.Point(4, 26)
        Me.lstThemes.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstThemes.Name = "lstThemes"
        Me.lstThemes.ScrollAlwaysVisible = True
        Me.lstThemes.Size = New System.Drawing.Size(512, 201)
        Me.lstThemes.TabIndex = 16
        Me.TTMain.SetToolTip(Me.lstThemes, "zu ladende/zu speichernde Themen")
        '
        'cmdLoadOracleTest
        '
        Me.cmdLoadOracleTest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoadOracleTest.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.cmdLoadOracleTest.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.cmdLoadOracleTest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLoadOracleTest.Location = New System.Drawing.Point(307, 288)
        Me.cmdLoadOracleTest.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdLoadOracleTest.Name = "cmdLoadOracleTest"
        Me.cmdLoadOracleTest.Size = New System.Drawing.Size(248, 28)
        Me.cmdLoadOracleTest.TabIndex = 0
        Me.cmdLoadOracleTest.Text = "Laden"
        Me.cmdLoadOracleTest.UseVisualStyleBackColor = True
        '
        'PAN_DistTop
        '
        Me.PAN_DistTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PAN_DistTop.Location = New System.Drawing.Point(0, 0)
        Me.PAN_DistTop.Margin = New System.Windows.Forms.Padding(0)
        Me.PAN_DistTop.Name = "PAN_DistTop"
        Me.PAN_DistTop.Size = New System.Drawing.Size(560, 6)
        Me.PAN_DistTop.TabIndex = 19
        '
        'PAN_OracleLoginProperties
        '
        Me.PAN_OracleLoginProperties.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PAN_OracleLoginProperties.Controls.Add(Me.cmdBuildStructure)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.cmdReloadOldSettings)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.Label01)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.cmdSaveSettings)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.TXT_TNSName)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.cmdConTest)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.lblTNS)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.lblUser)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.txtPassword)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.txtUserName)
        Me.PAN_OracleLoginProperties.Controls.Add(Me.lblPass)
        Me.PAN_OracleLoginProperties.Dock = System.Windows.Forms.DockStyle.Top
        Me.PAN_OracleLoginProperties.Location = New System.Drawing.Point(0, 6)
        Me.PAN_OracleLoginProperties.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PAN_OracleLoginProperties.MinimumSize = New System.Drawing.Size(414, 145)
        Me.PAN_OracleLoginProperties.Name = "PAN_OracleLoginProperties"
        Me.PAN_OracleLoginProperties.Size = New System.Drawing.Size(560, 145)
        Me.PAN_OracleLoginProperties.TabIndex = 21
        '
        'Label01
        '
        Me.Label01.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label01.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label01.ForeColor = System.Drawing.SystemColors.InactiveBorder
        Me.Label01.Location = New System.Drawing.Point(0, 0)
        Me.Label01.Margin = New System.Windows.Forms.Padding(0)
        Me.Label01.Name = "Label01"
        Me.Label01.Size = New System.Drawing.Size(558, 22)
        Me.Label01.TabIndex = 21
        Me.Label01.Text = "TORTERIO OoC: Datenbankverbindung (Spatial)"
        '
        'CMD_UncheckAll
        '
        Me.CMD_UncheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMD_UncheckAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CMD_UncheckAll.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CMD_UncheckAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.CMD_UncheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CMD_UncheckAll.Image = My.Resources.Resources.ChkBox_ChkOFF_16x16
        Me.CMD_UncheckAll.Location = New System.Drawing.Point(522, 53)
        Me.CMD_UncheckAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CMD_UncheckAll.Name = "CMD_UncheckAll"
        Me.CMD_UncheckAll.Size = New System.Drawing.Size(32, 25)
        Me.CMD_UncheckAll.TabIndex = 28
        Me.TTMain.SetToolTip(Me.CMD_UncheckAll, "Alle Themenmarkierungen entfernen")
        '
        'CMD_CheckAll
        '
        Me.CMD_CheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMD_CheckAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CMD_CheckAll.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CMD_CheckAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.CMD_CheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CMD_CheckAll.Image = My.Resources.Resources.ChkBox_ChkON_16x16
        Me.CMD_CheckAll.Location = New System.Drawing.Point(522, 26)
        Me.CMD_CheckAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CMD_CheckAll.Name = "CMD_CheckAll"
        Me.CMD_CheckAll.Size = New System.Drawing.Size(32, 25)
        Me.CMD_CheckAll.TabIndex = 27
        Me.TTMain.SetToolTip(Me.CMD_CheckAll, "Alle Themen markieren")
        '
        'CMD_OOCObjectsTreeToTable_SAVE
        '
        Me.CMD_OOCObjectsTreeToTable_SAVE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMD_OOCObjectsTreeToTable_SAVE.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CMD_OOCObjectsTreeToTable_SAVE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.CMD_OOCObjectsTreeToTable_SAVE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CMD_OOCObjectsTreeToTable_SAVE.Location = New System.Drawing.Point(456, 26)
        Me.CMD_OOCObjectsTreeToTable_SAVE.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CMD_OOCObjectsTreeToTable_SAVE.Name = "CMD_OOCObjectsTreeToTable_SAVE"
        Me.CMD_OOCObjectsTreeToTable_SAVE.Size = New System.Drawing.Size(100, 28)
        Me.CMD_OOCObjectsTreeToTable_SAVE.TabIndex = 24
        Me.CMD_OOCObjectsTreeToTable_SAVE.Text = "Speichern"
        Me.TTMain.SetToolTip(Me.CMD_OOCObjectsTreeToTable_SAVE, "speichert die OOC-Objektstruktur als Tabelle in Oracle")
        Me.CMD_OOCObjectsTreeToTable_SAVE.UseVisualStyleBackColor = True
        '
        'TXT_OOCObjectsTreeToTable_QryName
        '
        Me.TXT_OOCObjectsTreeToTable_QryName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TXT_OOCObjectsTreeToTable_QryName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_OOCObjectsTreeToTable_QryName.Enabled = False
        Me.TXT_OOCObjectsTreeToTable_QryName.Location = New System.Drawing.Point(119, 26)
        Me.TXT_OOCObjectsTreeToTable_QryName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TXT_OOCObjectsTreeToTable_QryName.Name = "TXT_OOCObjectsTreeToTable_QryName"
        Me.TXT_OOCObjectsTreeToTable_QryName.Size = New System.Drawing.Size(328, 22)
        Me.TXT_OOCObjectsTreeToTable_QryName.TabIndex = 25
        Me.TXT_OOCObjectsTreeToTable_QryName.Text = "OOCObjectTreeToTable"
        Me.TTMain.SetToolTip(Me.TXT_OOCObjectsTreeToTable_QryName, "MetaTable für Export von OOCObjectsTree als Tabelle")
        '
        'CMD_DKMLoad_UnCheckAll
        '
        Me.CMD_DKMLoad_UnCheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMD_DKMLoad_UnCheckAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CMD_DKMLoad_UnCheckAll.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CMD_DKMLoad_UnCheckAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.CMD_DKMLoad_UnCheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CMD_DKMLoad_UnCheckAll.Image = My.Resources.Resources.ChkBox_ChkOFF_16x16
        Me.CMD_DKMLoad_UnCheckAll.Location = New System.Drawing.Point(522, 53)
        Me.CMD_DKMLoad_UnCheckAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CMD_DKMLoad_UnCheckAll.Name = "CMD_DKMLoad_UnCheckAll"
        Me.CMD_DKMLoad_UnCheckAll.Size = New System.Drawing.Size(32, 25)
        Me.CMD_DKMLoad_UnCheckAll.TabIndex = 30
        Me.TTMain.SetToolTip(Me.CMD_DKMLoad_UnCheckAll, "Alle Themenmarkierungen entfernen")
        '
        'CMD_DKMLoad_CheckAll
        '
        Me.CMD_DKMLoad_CheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CMD_DKMLoad_CheckAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CMD_DKMLoad_CheckAll.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CMD_DKMLoad_CheckAll.FlatAppearance.MouseOverBackColor = System.Drawing.Color.SkyBlue
        Me.CMD_DKMLoad_CheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CMD_DKMLoad_CheckAll.Image = My.Resources.Resources.ChkBox_ChkON_16x16
        Me.CMD_DKMLoad_CheckAll.Location = New System.Drawing.Point(522, 26)
        Me.CMD_DKMLoad_CheckAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CMD_DKMLoad_CheckAll.Name = "CMD_DKMLoad_CheckAll"
        Me.CMD_DKMLoad_CheckAll.Size = New System.Drawing.Size(32, 25)
        Me.CMD_DKMLoad_CheckAll.TabIndex = 29
        Me.TTMain.SetToolTip(Me.CMD_DKMLoad_CheckAll, "Alle Themen markieren")
        '
        'LST_DKMLayer
        '
        Me.LST_DKMLayer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LST_DKMLayer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_DKMLayer.FormattingEnabled = True
        Me.LST_DKMLayer.IntegralHeight = False
        Me.LST_DKMLayer.Items.AddRange(New Object() {"Grundstücksgrenzen", "Grundstücksnummern", "Hausgrenzen", "Hausnummern", "Nutzungsgrenzen", "Nutzungssymbole"})
        Me.LST_DKMLayer.Location = New System.Drawing.Point(4, 26)
        Me.LST_DKMLayer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LST_DKMLayer.Name = "LST_DKMLayer"
        Me.LST_DKMLayer.ScrollAlwaysVisible = True
        Me.LST_DKMLayer.Size = New System.Drawing.Size(512, 254)
        Me.LST_DKMLayer.TabIndex = 17
        Me.TTMain.SetToolTip(Me.LST_DKMLayer, "zu ladende/zu speichernde Themen")
        '
        'chk_SetToDate
        '
        Me.chk_SetToDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk_SetToDate.AutoSize = True
        Me.chk_SetToDate.Checked = True
        Me.chk_SetToDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_SetToDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_SetToDate.Location = New System.Drawing.Point(3, 261)
        Me.chk_SetToDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chk_SetToDate.Name = "chk_SetToDate"
        Me.chk_SetToDate.Size = New System.Drawing.Size(119, 21)
        Me.chk_SetToDate.TabIndex = 29
        Me.chk_SetToDate.Text = "ToDate setzen"
        Me.TTMain.SetToolTip(Me.chk_SetToDate, "wenn aktiviert, werden die OOC-Daten" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mit " &
        "nebenstehendem Gültigkeitsdatum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "gespeichert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wenn nicht akti" &
        "viert, erhalten die zu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "speichernden Daten die Gültigkeit " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vo" &
        "n heute bis unendlich.")
        Me.chk_SetToDate.UseVisualStyleBackColor = True
        Me.chk_SetToDate.Visible = False
        '
        'SPLIT_Prop_LoadSave
        '
        Me.SPLIT_Prop_LoadSave.Dock = System.Windows.Forms.DockStyle.Top
        Me.SPLIT_Prop_LoadSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SPLIT_Prop_LoadSave.Location = New System.Drawing.Point(0, 151)
        Me.SPLIT_Prop_LoadSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SPLIT_Prop_LoadSave.Name = "SPLIT_Prop_LoadSave"
        Me.SPLIT_Prop_LoadSave.Size = New System.Drawing.Size(560, 4)
        Me.SPLIT_Prop_LoadSave.TabIndex = 22
        Me.SPLIT_Prop_LoadSave.TabStop = False
        Me.SPLIT_Prop_LoadSave.Tag = "SplitPercent:30"
        '
        'PAN_OracleLoadSave
        '
        Me.PAN_OracleLoadSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PAN_OracleLoadSave.Controls.Add(Me.chk_SetToDate)
        Me.PAN_OracleLoadSave.Controls.Add(Me.cmdEmptyTables)
        Me.PAN_OracleLoadSave.Controls.Add(Me.CMD_UncheckAll)
        Me.PAN_OracleLoadSave.Controls.Add(Me.txtVersion)
        Me.PAN_OracleLoadSave.Controls.Add(Me.CMD_CheckAll)
        Me.PAN_OracleLoadSave.Controls.Add(Me.Label4)
        Me.PAN_OracleLoadSave.Controls.Add(Me.cmdLoadOracle)
        Me.PAN_OracleLoadSave.Controls.Add(Me.cmdSaveOracle)
        Me.PAN_OracleLoadSave.Controls.Add(Me.lstThemes)
        Me.PAN_OracleLoadSave.Controls.Add(Me.txtDateTo)
        Me.PAN_OracleLoadSave.Controls.Add(Me.txtDateFrom)
        Me.PAN_OracleLoadSave.Controls.Add(Me.chkDateFromTXT)
        Me.PAN_OracleLoadSave.Controls.Add(Me.Label1)
        Me.PAN_OracleLoadSave.Dock = System.Windows.Forms.DockStyle.Top
        Me.PAN_OracleLoadSave.Location = New System.Drawing.Point(0, 155)
        Me.PAN_OracleLoadSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PAN_OracleLoadSave.MinimumSize = New System.Drawing.Size(414, 180)
        Me.PAN_OracleLoadSave.Name = "PAN_OracleLoadSave"
        Me.PAN_OracleLoadSave.Size = New System.Drawing.Size(560, 358)
        Me.PAN_OracleLoadSave.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.InactiveBorder
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(558, 22)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "TORTERIO OoC: Daten laden/speichern"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Splitter1.Location = New System.Drawing.Point(0, 513)
        Me.Splitter1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(560, 4)
        Me.Splitter1.TabIndex = 24
        Me.Splitter1.TabStop = False
        Me.Splitter1.Tag = "SplitPercent:30"
        '
        'PAN_OOCObjectTreeSave
        '
        Me.PAN_OOCObjectTreeSave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PAN_OOCObjectTreeSave.Controls.Add(Me.Label3)
        Me.PAN_OOCObjectTreeSave.Controls.Add(Me.TXT_OOCObjectsTreeToTable_QryName)
        Me.PAN_OOCObjectTreeSave.Controls.Add(Me.CMD_OOCObjectsTreeToTable_SAVE)
        Me.PAN_OOCObjectTreeSave.Controls.Add(Me.Label2)
        Me.PAN_OOCObjectTreeSave.Dock = System.Windows.Forms.DockStyle.Top
        Me.PAN_OOCObjectTreeSave.Location = New System.Drawing.Point(0, 517)
        Me.PAN_OOCObjectTreeSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PAN_OOCObjectTreeSave.MinimumSize = New System.Drawing.Size(414, 60)
        Me.PAN_OOCObjectTreeSave.Name = "PAN_OOCObjectTreeSave"
        Me.PAN_OOCObjectTreeSave.Size = New System.Drawing.Size(560, 60)
        Me.PAN_OOCObjectTreeSave.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 30)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 17)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "interne Abfrage:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.InactiveBorder
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(558, 22)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "TORTERIO OoC: OOCObjektStruktur für GIS-Viewer speichern"
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Splitter2.Location = New System.Drawing.Point(0, 577)
        Me.Splitter2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(560, 4)
        Me.Splitter2.TabIndex = 26
        Me.Splitter2.TabStop = False
        Me.Splitter2.Tag = "SplitPercent:30"
        '
        'PAN_DKMLoad
        '
        Me.PAN_DKMLoad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PAN_DKMLoad.Controls.Add(Me.cmdLoadOracleTest)
        Me.PAN_DKMLoad.Controls.Add(Me.CMD_DKMLoad_UnCheckAll)
        Me.PAN_DKMLoad.Controls.Add(Me.CMD_DKMLoad_CheckAll)
        Me.PAN_DKMLoad.Controls.Add(Me.Label5)
        Me.PAN_DKMLoad.Controls.Add(Me.LST_DKMLayer)
        Me.PAN_DKMLoad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PAN_DKMLoad.Location = New System.Drawing.Point(0, 581)
        Me.PAN_DKMLoad.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PAN_DKMLoad.MinimumSize = New System.Drawing.Size(414, 118)
        Me.PAN_DKMLoad.Name = "PAN_DKMLoad"
        Me.PAN_DKMLoad.Size = New System.Drawing.Size(560, 321)
        Me.PAN_DKMLoad.TabIndex = 27
        Me.PAN_DKMLoad.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.InactiveBorder
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(558, 22)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "TORTERIO OoC: DKM-Layer laden"
        '
        'UCOracle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PAN_DKMLoad)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.PAN_OOCObjectTreeSave)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PAN_OracleLoadSave)
        Me.Controls.Add(Me.SPLIT_Prop_LoadSave)
        Me.Controls.Add(Me.PAN_OracleLoginProperties)
        Me.Controls.Add(Me.PAN_DistTop)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "UCOracle"
        Me.Size = New System.Drawing.Size(560, 902)
        Me.PAN_OracleLoginProperties.ResumeLayout(False)
        Me.PAN_OracleLoginProperties.PerformLayout()
        Me.PAN_OracleLoadSave.ResumeLayout(False)
        Me.PAN_OracleLoadSave.PerformLayout()
        Me.PAN_OOCObjectTreeSave.ResumeLayout(False)
        Me.PAN_OOCObjectTreeSave.PerformLayout()
        Me.PAN_DKMLoad.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdReloadOldSettings As System.Windows.Forms.Button
    Friend WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Friend WithEvents cmdBuildStructure As System.Windows.Forms.Button
    Friend WithEvents cmdConTest As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPass As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblTNS As System.Windows.Forms.Label
    Friend WithEvents lstThemes As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdLoadOracle As System.Windows.Forms.Button
    Friend WithEvents cmdSaveOracle As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents txtDateTo As System.Windows.Forms.TextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.TextBox
    Friend WithEvents chkDateFromTXT As System.Windows.Forms.CheckBox
    Friend WithEvents cmdEmptyTables As System.Windows.Forms.Button
    Friend WithEvents cmdLoadOracleTest As System.Windows.Forms.Button
    Friend WithEvents TXT_TNSName As System.Windows.Forms.TextBox
    Friend WithEvents PAN_DistTop As System.Windows.Forms.Panel
    Friend WithEvents PAN_OracleLoginProperties As System.Windows.Forms.Panel
    Friend WithEvents Label01 As System.Windows.Forms.Label
    Friend WithEvents TTMain As System.Windows.Forms.ToolTip
    Friend WithEvents SPLIT_Prop_LoadSave As System.Windows.Forms.Splitter
    Friend WithEvents PAN_OracleLoadSave As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CMD_CheckAll As System.Windows.Forms.Button
    Friend WithEvents CMD_UncheckAll As System.Windows.Forms.Button
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PAN_OOCObjectTreeSave As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TXT_OOCObjectsTreeToTable_QryName As System.Windows.Forms.TextBox
    Friend WithEvents CMD_OOCObjectsTreeToTable_SAVE As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents PAN_DKMLoad As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CMD_DKMLoad_UnCheckAll As System.Windows.Forms.Button
    Friend WithEvents CMD_DKMLoad_CheckAll As System.Windows.Forms.Button
    Friend WithEvents LST_DKMLayer As System.Windows.Forms.CheckedListBox
    Friend WithEvents chk_SetToDate As CheckBox
End Class
