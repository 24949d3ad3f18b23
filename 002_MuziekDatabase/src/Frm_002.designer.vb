Partial Class Frm_002
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_002))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlAccountFirstStep = New System.Windows.Forms.Panel()
        Me.lblExpiration = New System.Windows.Forms.Label()
        Me.btn_0_Start_Next = New System.Windows.Forms.Button()
        Me.btn_0_Start_Cancel = New System.Windows.Forms.Button()
        Me.rbAccountAlreadyCreated = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rbAccountCreateLater = New System.Windows.Forms.RadioButton()
        Me.rbAccountCreateNow = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlAccountExistingLogOn = New System.Windows.Forms.Panel()
        Me.lblLogin = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtExistingAccountUserName = New System.Windows.Forms.TextBox()
        Me.txtExistingAccountPassword = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_4_LogOn_Next = New System.Windows.Forms.Button()
        Me.btn_4_LogOn_Cancel = New System.Windows.Forms.Button()
        Me.pnlDataBaseNewChooseHostedOrLocal = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rbCreateDBLocalServer = New System.Windows.Forms.RadioButton()
        Me.rbCreateDBCentralServer = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btn_8_ChooseDBServerType_Next = New System.Windows.Forms.Button()
        Me.btn_8_ChooseDBServerType_Cancel = New System.Windows.Forms.Button()
        Me.pnlDataBaseChoseAction = New System.Windows.Forms.Panel()
        Me.btn_5_ChooseDBAction_Next = New System.Windows.Forms.Button()
        Me.btn_5_ChooseDBAction_Cancel = New System.Windows.Forms.Button()
        Me.rbOpenDatabase = New System.Windows.Forms.RadioButton()
        Me.rbCreateDatabase = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlDataBaseExistingMDBOpen = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.btn_10_ConnectWithDatabase_Next = New System.Windows.Forms.Button()
        Me.btn_10_ConnectWithDatabase_Cancel = New System.Windows.Forms.Button()
        Me.btnExistingDBOpen = New System.Windows.Forms.Button()
        Me.lblLokatie = New System.Windows.Forms.Label()
        Me.txtExistingDBLocation = New System.Windows.Forms.TextBox()
        Me.pnlDataBaseNewLocalChooseType = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btn_9_CreateLocalDB_Next = New System.Windows.Forms.Button()
        Me.btn_9_CreateLocalDB_Cancel = New System.Windows.Forms.Button()
        Me.rbCreateLocalMySQLDB = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rbCreateLocalAccesDB = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlDataBaseNewLocalMySQLCreate = New System.Windows.Forms.Panel()
        Me.pgbMySQLCreateDatabase = New System.Windows.Forms.ProgressBar()
        Me.txtNewDatabaseName = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btn_12_CreateLocalMySQLDB_Next = New System.Windows.Forms.Button()
        Me.btn_12_CreateLocalMySQLDB_Cancel = New System.Windows.Forms.Button()
        Me.txtAdminPassword = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblGebruiker = New System.Windows.Forms.Label()
        Me.txtAdminUserName = New System.Windows.Forms.TextBox()
        Me.TxtPoort = New System.Windows.Forms.TextBox()
        Me.lblPoort = New System.Windows.Forms.Label()
        Me.lblHostnaam = New System.Windows.Forms.Label()
        Me.txtHostNaam = New System.Windows.Forms.TextBox()
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser = New System.Windows.Forms.Panel()
        Me.btn_14_AuthorizeUser_Next = New System.Windows.Forms.Button()
        Me.btn_14_AuthorizeUser_Cancel = New System.Windows.Forms.Button()
        Me.txtPasswordNewUser = New System.Windows.Forms.TextBox()
        Me.txtUserNameNewUser = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPasswordExistingUser = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cbExistingUsers = New System.Windows.Forms.ComboBox()
        Me.rbAuthorizeNewUser = New System.Windows.Forms.RadioButton()
        Me.rbAuthorizeExistingUser = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pnl_Container = New System.Windows.Forms.Panel()
        Me.pnlDataBaseExistingHostedMySQLOpen = New System.Windows.Forms.Panel()
        Me.cbCloudDatabase = New System.Windows.Forms.ComboBox()
        Me.DataBaseExistingHostedMySQLOpenNext = New System.Windows.Forms.Button()
        Me.DataBaseExistingHostedMySQLOpenCancel = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtDataBaseExistingHostedMySQLPassword = New System.Windows.Forms.TextBox()
        Me.txtDataBaseExistingHostedMySQLEMailAdres = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.pnlDataBaseExistingMySQLOpen = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtExistingDBMySQLPassword = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtExistingDBMySQLUserName = New System.Windows.Forms.TextBox()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.txtExistingDBMySQLDatabaseName = New System.Windows.Forms.TextBox()
        Me.txtExistingDBMySQLPort = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtExistingDBMySQLHost = New System.Windows.Forms.TextBox()
        Me.pnlDatabaseExistingSelectType = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.rbDatabaseExistingHostedMySQL = New System.Windows.Forms.RadioButton()
        Me.btnDatabaseExistingSelectTypeCancel = New System.Windows.Forms.Button()
        Me.btnDatabaseExistingSelectTypeNext = New System.Windows.Forms.Button()
        Me.rbDatabaseExistingMDB = New System.Windows.Forms.RadioButton()
        Me.rbDatabaseExistingMySQL = New System.Windows.Forms.RadioButton()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.pnlHostedMySQLCreateDatabse = New System.Windows.Forms.Panel()
        Me.pgbHostedMySQLCreateDatabase = New System.Windows.Forms.ProgressBar()
        Me.HostedMySQLCreateDatabaseCancel = New System.Windows.Forms.Button()
        Me.btnHostedMySQLCreateDatabaseNext = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtHostedMySQLUserName = New System.Windows.Forms.TextBox()
        Me.txtHostedMySQLPassword = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.pnlAccountNewValidateVerificationKey = New System.Windows.Forms.Panel()
        Me.btnProvideKeyLater = New System.Windows.Forms.Button()
        Me.btnAccountActivateNext = New System.Windows.Forms.Button()
        Me.btnAccountActivateCancel = New System.Windows.Forms.Button()
        Me.txtVerificatieKey = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.pnlAccountNewRequestVerificationKey = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtNewAccountUserName = New System.Windows.Forms.TextBox()
        Me.txtNewAccountPassword = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.btnAccountRequestVerificationKeyNext = New System.Windows.Forms.Button()
        Me.btnAccountRequestVerificationKeyCancel = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblEndMessage = New System.Windows.Forms.Label()
        Me.btn_16_Close = New System.Windows.Forms.Button()
        Me.pnlDataBaseNewLocalMDBCreate = New System.Windows.Forms.Panel()
        Me.btn_15_CreateLocalMDBDB_Next = New System.Windows.Forms.Button()
        Me.btn_15_CreateLocalMDBDB_Cancel = New System.Windows.Forms.Button()
        Me.pgbMDBCreateDatabase = New System.Windows.Forms.ProgressBar()
        Me.btnCreateMDBGetLocation = New System.Windows.Forms.Button()
        Me.txtCreateNewMDB_Location = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtCreateNewMDB_Name = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnl_Main = New System.Windows.Forms.Panel()
        Me.pnlAccountFirstStep.SuspendLayout()
        Me.pnlAccountExistingLogOn.SuspendLayout()
        Me.pnlDataBaseNewChooseHostedOrLocal.SuspendLayout()
        Me.pnlDataBaseChoseAction.SuspendLayout()
        Me.pnlDataBaseExistingMDBOpen.SuspendLayout()
        Me.pnlDataBaseNewLocalChooseType.SuspendLayout()
        Me.pnlDataBaseNewLocalMySQLCreate.SuspendLayout()
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.SuspendLayout()
        Me.pnl_Container.SuspendLayout()
        Me.pnlDataBaseExistingHostedMySQLOpen.SuspendLayout()
        Me.pnlDataBaseExistingMySQLOpen.SuspendLayout()
        Me.pnlDatabaseExistingSelectType.SuspendLayout()
        Me.pnlHostedMySQLCreateDatabse.SuspendLayout()
        Me.pnlAccountNewValidateVerificationKey.SuspendLayout()
        Me.pnlAccountNewRequestVerificationKey.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlDataBaseNewLocalMDBCreate.SuspendLayout()
        Me.pnl_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(412, 68)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dank voor het downloaden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "van MuziekDatabase!"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(116, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(299, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Deze wizard begeleidt je in het instellen van MuziekDatabase."
        '
        'pnlAccountFirstStep
        '
        Me.pnlAccountFirstStep.Controls.Add(Me.lblExpiration)
        Me.pnlAccountFirstStep.Controls.Add(Me.btn_0_Start_Next)
        Me.pnlAccountFirstStep.Controls.Add(Me.btn_0_Start_Cancel)
        Me.pnlAccountFirstStep.Controls.Add(Me.rbAccountAlreadyCreated)
        Me.pnlAccountFirstStep.Controls.Add(Me.Label4)
        Me.pnlAccountFirstStep.Controls.Add(Me.rbAccountCreateLater)
        Me.pnlAccountFirstStep.Controls.Add(Me.rbAccountCreateNow)
        Me.pnlAccountFirstStep.Controls.Add(Me.Label3)
        Me.pnlAccountFirstStep.Location = New System.Drawing.Point(3, 3)
        Me.pnlAccountFirstStep.Name = "pnlAccountFirstStep"
        Me.pnlAccountFirstStep.Size = New System.Drawing.Size(408, 196)
        Me.pnlAccountFirstStep.TabIndex = 2
        '
        'lblExpiration
        '
        Me.lblExpiration.ForeColor = System.Drawing.Color.Red
        Me.lblExpiration.Location = New System.Drawing.Point(4, 136)
        Me.lblExpiration.Name = "lblExpiration"
        Me.lblExpiration.Size = New System.Drawing.Size(400, 31)
        Me.lblExpiration.TabIndex = 5
        Me.lblExpiration.Text = "Je kunt Muziekdatabase nog 30 dagen gebruiken voordat je een account nodig hebt."
        Me.lblExpiration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_0_Start_Next
        '
        Me.btn_0_Start_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_0_Start_Next.Name = "btn_0_Start_Next"
        Me.btn_0_Start_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_0_Start_Next.TabIndex = 4
        Me.btn_0_Start_Next.Text = "Volgende"
        Me.btn_0_Start_Next.UseVisualStyleBackColor = True
        '
        'btn_0_Start_Cancel
        '
        Me.btn_0_Start_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_0_Start_Cancel.Name = "btn_0_Start_Cancel"
        Me.btn_0_Start_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_0_Start_Cancel.TabIndex = 3
        Me.btn_0_Start_Cancel.Text = "Annuleren"
        Me.btn_0_Start_Cancel.UseVisualStyleBackColor = True
        '
        'rbAccountAlreadyCreated
        '
        Me.rbAccountAlreadyCreated.AutoSize = True
        Me.rbAccountAlreadyCreated.Location = New System.Drawing.Point(4, 112)
        Me.rbAccountAlreadyCreated.Name = "rbAccountAlreadyCreated"
        Me.rbAccountAlreadyCreated.Size = New System.Drawing.Size(129, 17)
        Me.rbAccountAlreadyCreated.TabIndex = 2
        Me.rbAccountAlreadyCreated.TabStop = True
        Me.rbAccountAlreadyCreated.Text = "Ik heb al een account"
        Me.rbAccountAlreadyCreated.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(32, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(372, 32)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Je kunt 30 dagen MuziekDatabase uitproberen zonder een account. Je kunt op elk ge" &
    "wenst moment alsnog een account aanmaken."
        '
        'rbAccountCreateLater
        '
        Me.rbAccountCreateLater.AutoSize = True
        Me.rbAccountCreateLater.Location = New System.Drawing.Point(4, 64)
        Me.rbAccountCreateLater.Name = "rbAccountCreateLater"
        Me.rbAccountCreateLater.Size = New System.Drawing.Size(159, 17)
        Me.rbAccountCreateLater.TabIndex = 1
        Me.rbAccountCreateLater.TabStop = True
        Me.rbAccountCreateLater.Text = "Maak later een account aan"
        Me.rbAccountCreateLater.UseVisualStyleBackColor = True
        '
        'rbAccountCreateNow
        '
        Me.rbAccountCreateNow.AutoSize = True
        Me.rbAccountCreateNow.Location = New System.Drawing.Point(4, 44)
        Me.rbAccountCreateNow.Name = "rbAccountCreateNow"
        Me.rbAccountCreateNow.Size = New System.Drawing.Size(151, 17)
        Me.rbAccountCreateNow.TabIndex = 0
        Me.rbAccountCreateNow.TabStop = True
        Me.rbAccountCreateNow.Text = "Maak nu een account aan"
        Me.rbAccountCreateNow.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(400, 36)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "De eerste stap is het maken van een MuziekDatabase-account. Met een account kun j" &
    "e op meerdere PC's MuziekDatabase installeren en is volledig gratis!"
        '
        'pnlAccountExistingLogOn
        '
        Me.pnlAccountExistingLogOn.Controls.Add(Me.lblLogin)
        Me.pnlAccountExistingLogOn.Controls.Add(Me.Label7)
        Me.pnlAccountExistingLogOn.Controls.Add(Me.Label5)
        Me.pnlAccountExistingLogOn.Controls.Add(Me.txtExistingAccountUserName)
        Me.pnlAccountExistingLogOn.Controls.Add(Me.txtExistingAccountPassword)
        Me.pnlAccountExistingLogOn.Controls.Add(Me.Label6)
        Me.pnlAccountExistingLogOn.Controls.Add(Me.btn_4_LogOn_Next)
        Me.pnlAccountExistingLogOn.Controls.Add(Me.btn_4_LogOn_Cancel)
        Me.pnlAccountExistingLogOn.Location = New System.Drawing.Point(415, 3)
        Me.pnlAccountExistingLogOn.Name = "pnlAccountExistingLogOn"
        Me.pnlAccountExistingLogOn.Size = New System.Drawing.Size(408, 196)
        Me.pnlAccountExistingLogOn.TabIndex = 3
        '
        'lblLogin
        '
        Me.lblLogin.Location = New System.Drawing.Point(4, 120)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(400, 24)
        Me.lblLogin.TabIndex = 14
        Me.lblLogin.Text = "Label4"
        Me.lblLogin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(400, 40)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Om je aan te melden met je MuziekDatabase-account, geef je hier je gebruikersnaam" &
    " (e-mailadres) en je wachtwoord op."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "E-mailadres:"
        '
        'txtExistingAccountUserName
        '
        Me.txtExistingAccountUserName.Location = New System.Drawing.Point(92, 68)
        Me.txtExistingAccountUserName.Name = "txtExistingAccountUserName"
        Me.txtExistingAccountUserName.Size = New System.Drawing.Size(240, 20)
        Me.txtExistingAccountUserName.TabIndex = 0
        '
        'txtExistingAccountPassword
        '
        Me.txtExistingAccountPassword.Location = New System.Drawing.Point(92, 92)
        Me.txtExistingAccountPassword.Name = "txtExistingAccountPassword"
        Me.txtExistingAccountPassword.Size = New System.Drawing.Size(240, 20)
        Me.txtExistingAccountPassword.TabIndex = 1
        Me.txtExistingAccountPassword.UseSystemPasswordChar = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Wachtwoord:"
        '
        'btn_4_LogOn_Next
        '
        Me.btn_4_LogOn_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_4_LogOn_Next.Name = "btn_4_LogOn_Next"
        Me.btn_4_LogOn_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_4_LogOn_Next.TabIndex = 3
        Me.btn_4_LogOn_Next.Text = "Volgende"
        Me.btn_4_LogOn_Next.UseVisualStyleBackColor = True
        '
        'btn_4_LogOn_Cancel
        '
        Me.btn_4_LogOn_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_4_LogOn_Cancel.Name = "btn_4_LogOn_Cancel"
        Me.btn_4_LogOn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_4_LogOn_Cancel.TabIndex = 2
        Me.btn_4_LogOn_Cancel.Text = "Vorige"
        Me.btn_4_LogOn_Cancel.UseVisualStyleBackColor = True
        '
        'pnlDataBaseNewChooseHostedOrLocal
        '
        Me.pnlDataBaseNewChooseHostedOrLocal.Controls.Add(Me.Label9)
        Me.pnlDataBaseNewChooseHostedOrLocal.Controls.Add(Me.rbCreateDBLocalServer)
        Me.pnlDataBaseNewChooseHostedOrLocal.Controls.Add(Me.rbCreateDBCentralServer)
        Me.pnlDataBaseNewChooseHostedOrLocal.Controls.Add(Me.Label8)
        Me.pnlDataBaseNewChooseHostedOrLocal.Controls.Add(Me.btn_8_ChooseDBServerType_Next)
        Me.pnlDataBaseNewChooseHostedOrLocal.Controls.Add(Me.btn_8_ChooseDBServerType_Cancel)
        Me.pnlDataBaseNewChooseHostedOrLocal.Location = New System.Drawing.Point(415, 203)
        Me.pnlDataBaseNewChooseHostedOrLocal.Name = "pnlDataBaseNewChooseHostedOrLocal"
        Me.pnlDataBaseNewChooseHostedOrLocal.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseNewChooseHostedOrLocal.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(32, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(372, 44)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Je maakt een database aan op onze database-server. Dit is volledig gratis en wij m" &
    "aken elke nacht een back-up zodat je gegevens optimaal veilig zijn. Daarnaast he" &
    "b alleen jij toegang tot je gegevens."
        '
        'rbCreateDBLocalServer
        '
        Me.rbCreateDBLocalServer.AutoSize = True
        Me.rbCreateDBLocalServer.Location = New System.Drawing.Point(4, 124)
        Me.rbCreateDBLocalServer.Name = "rbCreateDBLocalServer"
        Me.rbCreateDBLocalServer.Size = New System.Drawing.Size(209, 17)
        Me.rbCreateDBLocalServer.TabIndex = 1
        Me.rbCreateDBLocalServer.TabStop = True
        Me.rbCreateDBLocalServer.Text = "Maak een nieuwe lokale database aan"
        Me.rbCreateDBLocalServer.UseVisualStyleBackColor = True
        '
        'rbCreateDBCentralServer
        '
        Me.rbCreateDBCentralServer.AutoSize = True
        Me.rbCreateDBCentralServer.Location = New System.Drawing.Point(4, 56)
        Me.rbCreateDBCentralServer.Name = "rbCreateDBCentralServer"
        Me.rbCreateDBCentralServer.Size = New System.Drawing.Size(251, 17)
        Me.rbCreateDBCentralServer.TabIndex = 0
        Me.rbCreateDBCentralServer.TabStop = True
        Me.rbCreateDBCentralServer.Text = "Maak een nieuwe cloud-database (aanbevolen)"
        Me.rbCreateDBCentralServer.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(400, 40)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Je kunt lokaal (op je eigen PC of je eigen MySQL-server) een database aanmaken maa" &
    "r ook op onze database-server."
        '
        'btn_8_ChooseDBServerType_Next
        '
        Me.btn_8_ChooseDBServerType_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_8_ChooseDBServerType_Next.Name = "btn_8_ChooseDBServerType_Next"
        Me.btn_8_ChooseDBServerType_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_8_ChooseDBServerType_Next.TabIndex = 3
        Me.btn_8_ChooseDBServerType_Next.Text = "Volgende"
        Me.btn_8_ChooseDBServerType_Next.UseVisualStyleBackColor = True
        '
        'btn_8_ChooseDBServerType_Cancel
        '
        Me.btn_8_ChooseDBServerType_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_8_ChooseDBServerType_Cancel.Name = "btn_8_ChooseDBServerType_Cancel"
        Me.btn_8_ChooseDBServerType_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_8_ChooseDBServerType_Cancel.TabIndex = 2
        Me.btn_8_ChooseDBServerType_Cancel.Text = "Vorige"
        Me.btn_8_ChooseDBServerType_Cancel.UseVisualStyleBackColor = True
        '
        'pnlDataBaseChoseAction
        '
        Me.pnlDataBaseChoseAction.Controls.Add(Me.btn_5_ChooseDBAction_Next)
        Me.pnlDataBaseChoseAction.Controls.Add(Me.btn_5_ChooseDBAction_Cancel)
        Me.pnlDataBaseChoseAction.Controls.Add(Me.rbOpenDatabase)
        Me.pnlDataBaseChoseAction.Controls.Add(Me.rbCreateDatabase)
        Me.pnlDataBaseChoseAction.Controls.Add(Me.Label10)
        Me.pnlDataBaseChoseAction.Location = New System.Drawing.Point(3, 203)
        Me.pnlDataBaseChoseAction.Name = "pnlDataBaseChoseAction"
        Me.pnlDataBaseChoseAction.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseChoseAction.TabIndex = 5
        '
        'btn_5_ChooseDBAction_Next
        '
        Me.btn_5_ChooseDBAction_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_5_ChooseDBAction_Next.Name = "btn_5_ChooseDBAction_Next"
        Me.btn_5_ChooseDBAction_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_5_ChooseDBAction_Next.TabIndex = 3
        Me.btn_5_ChooseDBAction_Next.Text = "Volgende"
        Me.btn_5_ChooseDBAction_Next.UseVisualStyleBackColor = True
        '
        'btn_5_ChooseDBAction_Cancel
        '
        Me.btn_5_ChooseDBAction_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_5_ChooseDBAction_Cancel.Name = "btn_5_ChooseDBAction_Cancel"
        Me.btn_5_ChooseDBAction_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_5_ChooseDBAction_Cancel.TabIndex = 2
        Me.btn_5_ChooseDBAction_Cancel.Text = "Vorige"
        Me.btn_5_ChooseDBAction_Cancel.UseVisualStyleBackColor = True
        '
        'rbOpenDatabase
        '
        Me.rbOpenDatabase.AutoSize = True
        Me.rbOpenDatabase.Location = New System.Drawing.Point(4, 104)
        Me.rbOpenDatabase.Name = "rbOpenDatabase"
        Me.rbOpenDatabase.Size = New System.Drawing.Size(172, 17)
        Me.rbOpenDatabase.TabIndex = 1
        Me.rbOpenDatabase.TabStop = True
        Me.rbOpenDatabase.Text = "Open een bestaande database"
        Me.rbOpenDatabase.UseVisualStyleBackColor = True
        '
        'rbCreateDatabase
        '
        Me.rbCreateDatabase.AutoSize = True
        Me.rbCreateDatabase.Location = New System.Drawing.Point(4, 72)
        Me.rbCreateDatabase.Name = "rbCreateDatabase"
        Me.rbCreateDatabase.Size = New System.Drawing.Size(157, 17)
        Me.rbCreateDatabase.TabIndex = 0
        Me.rbCreateDatabase.TabStop = True
        Me.rbCreateDatabase.Text = "Maak een nieuwe database"
        Me.rbCreateDatabase.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(400, 40)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "De tweede stap is het maken van een nieuwe database of het openen van een bestaand" &
    "e database. In een database worden je gegevens opgeslagen."
        '
        'pnlDataBaseExistingMDBOpen
        '
        Me.pnlDataBaseExistingMDBOpen.Controls.Add(Me.Label40)
        Me.pnlDataBaseExistingMDBOpen.Controls.Add(Me.btn_10_ConnectWithDatabase_Next)
        Me.pnlDataBaseExistingMDBOpen.Controls.Add(Me.btn_10_ConnectWithDatabase_Cancel)
        Me.pnlDataBaseExistingMDBOpen.Controls.Add(Me.btnExistingDBOpen)
        Me.pnlDataBaseExistingMDBOpen.Controls.Add(Me.lblLokatie)
        Me.pnlDataBaseExistingMDBOpen.Controls.Add(Me.txtExistingDBLocation)
        Me.pnlDataBaseExistingMDBOpen.Location = New System.Drawing.Point(3, 403)
        Me.pnlDataBaseExistingMDBOpen.Name = "pnlDataBaseExistingMDBOpen"
        Me.pnlDataBaseExistingMDBOpen.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseExistingMDBOpen.TabIndex = 6
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(4, 4)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(400, 40)
        Me.Label40.TabIndex = 44
        Me.Label40.Text = "Selecteer de database die geopend moet worden."
        '
        'btn_10_ConnectWithDatabase_Next
        '
        Me.btn_10_ConnectWithDatabase_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_10_ConnectWithDatabase_Next.Name = "btn_10_ConnectWithDatabase_Next"
        Me.btn_10_ConnectWithDatabase_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_10_ConnectWithDatabase_Next.TabIndex = 4
        Me.btn_10_ConnectWithDatabase_Next.Text = "Volgende"
        Me.btn_10_ConnectWithDatabase_Next.UseVisualStyleBackColor = True
        '
        'btn_10_ConnectWithDatabase_Cancel
        '
        Me.btn_10_ConnectWithDatabase_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_10_ConnectWithDatabase_Cancel.Name = "btn_10_ConnectWithDatabase_Cancel"
        Me.btn_10_ConnectWithDatabase_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_10_ConnectWithDatabase_Cancel.TabIndex = 3
        Me.btn_10_ConnectWithDatabase_Cancel.Text = "Vorige"
        Me.btn_10_ConnectWithDatabase_Cancel.UseVisualStyleBackColor = True
        '
        'btnExistingDBOpen
        '
        Me.btnExistingDBOpen.Image = My.Resources.Resources.folder_16
        Me.btnExistingDBOpen.Location = New System.Drawing.Point(379, 78)
        Me.btnExistingDBOpen.Name = "btnExistingDBOpen"
        Me.btnExistingDBOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnExistingDBOpen.TabIndex = 2
        Me.btnExistingDBOpen.UseVisualStyleBackColor = True
        '
        'lblLokatie
        '
        Me.lblLokatie.AutoSize = True
        Me.lblLokatie.Location = New System.Drawing.Point(4, 84)
        Me.lblLokatie.Name = "lblLokatie"
        Me.lblLokatie.Size = New System.Drawing.Size(45, 13)
        Me.lblLokatie.TabIndex = 43
        Me.lblLokatie.Text = "Locatie:"
        '
        'txtExistingDBLocation
        '
        Me.txtExistingDBLocation.Location = New System.Drawing.Point(60, 81)
        Me.txtExistingDBLocation.Name = "txtExistingDBLocation"
        Me.txtExistingDBLocation.Size = New System.Drawing.Size(316, 20)
        Me.txtExistingDBLocation.TabIndex = 1
        '
        'pnlDataBaseNewLocalChooseType
        '
        Me.pnlDataBaseNewLocalChooseType.Controls.Add(Me.Label21)
        Me.pnlDataBaseNewLocalChooseType.Controls.Add(Me.btn_9_CreateLocalDB_Next)
        Me.pnlDataBaseNewLocalChooseType.Controls.Add(Me.btn_9_CreateLocalDB_Cancel)
        Me.pnlDataBaseNewLocalChooseType.Controls.Add(Me.rbCreateLocalMySQLDB)
        Me.pnlDataBaseNewLocalChooseType.Controls.Add(Me.Label12)
        Me.pnlDataBaseNewLocalChooseType.Controls.Add(Me.rbCreateLocalAccesDB)
        Me.pnlDataBaseNewLocalChooseType.Controls.Add(Me.Label11)
        Me.pnlDataBaseNewLocalChooseType.Location = New System.Drawing.Point(827, 203)
        Me.pnlDataBaseNewLocalChooseType.Name = "pnlDataBaseNewLocalChooseType"
        Me.pnlDataBaseNewLocalChooseType.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseNewLocalChooseType.TabIndex = 7
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(32, 132)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(360, 24)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "Deze optie vereist dat je zelf een MySQL-server in bezit/beheert."
        '
        'btn_9_CreateLocalDB_Next
        '
        Me.btn_9_CreateLocalDB_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_9_CreateLocalDB_Next.Name = "btn_9_CreateLocalDB_Next"
        Me.btn_9_CreateLocalDB_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_9_CreateLocalDB_Next.TabIndex = 3
        Me.btn_9_CreateLocalDB_Next.Text = "Volgende"
        Me.btn_9_CreateLocalDB_Next.UseVisualStyleBackColor = True
        '
        'btn_9_CreateLocalDB_Cancel
        '
        Me.btn_9_CreateLocalDB_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_9_CreateLocalDB_Cancel.Name = "btn_9_CreateLocalDB_Cancel"
        Me.btn_9_CreateLocalDB_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_9_CreateLocalDB_Cancel.TabIndex = 2
        Me.btn_9_CreateLocalDB_Cancel.Text = "Vorige"
        Me.btn_9_CreateLocalDB_Cancel.UseVisualStyleBackColor = True
        '
        'rbCreateLocalMySQLDB
        '
        Me.rbCreateLocalMySQLDB.AutoSize = True
        Me.rbCreateLocalMySQLDB.Location = New System.Drawing.Point(4, 112)
        Me.rbCreateLocalMySQLDB.Name = "rbCreateLocalMySQLDB"
        Me.rbCreateLocalMySQLDB.Size = New System.Drawing.Size(195, 17)
        Me.rbCreateLocalMySQLDB.TabIndex = 1
        Me.rbCreateLocalMySQLDB.TabStop = True
        Me.rbCreateLocalMySQLDB.Text = "Maak een nieuwe MySQL-database"
        Me.rbCreateLocalMySQLDB.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(32, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(360, 40)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Een Microsoft Access-database vereist verder geen onderhoud en is het makkelijkst " &
    "in beheer. Het is niet nodig dat Microsoft Acces geïnstalleerd is op je PC."
        '
        'rbCreateLocalAccesDB
        '
        Me.rbCreateLocalAccesDB.AutoSize = True
        Me.rbCreateLocalAccesDB.Location = New System.Drawing.Point(4, 48)
        Me.rbCreateLocalAccesDB.Name = "rbCreateLocalAccesDB"
        Me.rbCreateLocalAccesDB.Size = New System.Drawing.Size(306, 17)
        Me.rbCreateLocalAccesDB.TabIndex = 0
        Me.rbCreateLocalAccesDB.TabStop = True
        Me.rbCreateLocalAccesDB.Text = "Maak een nieuwe Microsoft Access database (aanbevolen)"
        Me.rbCreateLocalAccesDB.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(4, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(400, 40)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Je kunt lokaal een Microsoft Access-database aanmaken of een database op een MySQ" &
    "L-server."
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(4, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(400, 40)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Geef hier de gevraagde gegevens op om op je eigen MySQL-server een database aan te" &
    " maken."
        '
        'pnlDataBaseNewLocalMySQLCreate
        '
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.pgbMySQLCreateDatabase)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.txtNewDatabaseName)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.Label22)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.btn_12_CreateLocalMySQLDB_Next)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.btn_12_CreateLocalMySQLDB_Cancel)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.txtAdminPassword)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.Label14)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.lblGebruiker)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.txtAdminUserName)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.TxtPoort)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.lblPoort)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.lblHostnaam)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.txtHostNaam)
        Me.pnlDataBaseNewLocalMySQLCreate.Controls.Add(Me.Label13)
        Me.pnlDataBaseNewLocalMySQLCreate.Location = New System.Drawing.Point(1239, 203)
        Me.pnlDataBaseNewLocalMySQLCreate.Name = "pnlDataBaseNewLocalMySQLCreate"
        Me.pnlDataBaseNewLocalMySQLCreate.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseNewLocalMySQLCreate.TabIndex = 7
        '
        'pgbMySQLCreateDatabase
        '
        Me.pgbMySQLCreateDatabase.Location = New System.Drawing.Point(4, 140)
        Me.pgbMySQLCreateDatabase.Name = "pgbMySQLCreateDatabase"
        Me.pgbMySQLCreateDatabase.Size = New System.Drawing.Size(398, 20)
        Me.pgbMySQLCreateDatabase.TabIndex = 5
        '
        'txtNewDatabaseName
        '
        Me.txtNewDatabaseName.Location = New System.Drawing.Point(132, 104)
        Me.txtNewDatabaseName.Name = "txtNewDatabaseName"
        Me.txtNewDatabaseName.Size = New System.Drawing.Size(100, 20)
        Me.txtNewDatabaseName.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(4, 108)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(122, 13)
        Me.Label22.TabIndex = 36
        Me.Label22.Text = "Naam nieuwe database:"
        '
        'btn_12_CreateLocalMySQLDB_Next
        '
        Me.btn_12_CreateLocalMySQLDB_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_12_CreateLocalMySQLDB_Next.Name = "btn_12_CreateLocalMySQLDB_Next"
        Me.btn_12_CreateLocalMySQLDB_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_12_CreateLocalMySQLDB_Next.TabIndex = 7
        Me.btn_12_CreateLocalMySQLDB_Next.Text = "Volgende"
        Me.btn_12_CreateLocalMySQLDB_Next.UseVisualStyleBackColor = True
        '
        'btn_12_CreateLocalMySQLDB_Cancel
        '
        Me.btn_12_CreateLocalMySQLDB_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_12_CreateLocalMySQLDB_Cancel.Name = "btn_12_CreateLocalMySQLDB_Cancel"
        Me.btn_12_CreateLocalMySQLDB_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_12_CreateLocalMySQLDB_Cancel.TabIndex = 6
        Me.btn_12_CreateLocalMySQLDB_Cancel.Text = "Vorige"
        Me.btn_12_CreateLocalMySQLDB_Cancel.UseVisualStyleBackColor = True
        '
        'txtAdminPassword
        '
        Me.txtAdminPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAdminPassword.Location = New System.Drawing.Point(292, 61)
        Me.txtAdminPassword.Name = "txtAdminPassword"
        Me.txtAdminPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.txtAdminPassword.Size = New System.Drawing.Size(100, 20)
        Me.txtAdminPassword.TabIndex = 3
        Me.txtAdminPassword.UseSystemPasswordChar = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(188, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 13)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Admin wachtwoord:"
        '
        'lblGebruiker
        '
        Me.lblGebruiker.AutoSize = True
        Me.lblGebruiker.Location = New System.Drawing.Point(188, 40)
        Me.lblGebruiker.Name = "lblGebruiker"
        Me.lblGebruiker.Size = New System.Drawing.Size(86, 13)
        Me.lblGebruiker.TabIndex = 32
        Me.lblGebruiker.Text = "Admin gebruiker:"
        '
        'txtAdminUserName
        '
        Me.txtAdminUserName.Location = New System.Drawing.Point(292, 37)
        Me.txtAdminUserName.Name = "txtAdminUserName"
        Me.txtAdminUserName.Size = New System.Drawing.Size(100, 20)
        Me.txtAdminUserName.TabIndex = 2
        '
        'TxtPoort
        '
        Me.TxtPoort.Location = New System.Drawing.Point(80, 61)
        Me.TxtPoort.Name = "TxtPoort"
        Me.TxtPoort.Size = New System.Drawing.Size(100, 20)
        Me.TxtPoort.TabIndex = 1
        '
        'lblPoort
        '
        Me.lblPoort.AutoSize = True
        Me.lblPoort.Location = New System.Drawing.Point(4, 64)
        Me.lblPoort.Name = "lblPoort"
        Me.lblPoort.Size = New System.Drawing.Size(35, 13)
        Me.lblPoort.TabIndex = 31
        Me.lblPoort.Text = "Poort:"
        '
        'lblHostnaam
        '
        Me.lblHostnaam.AutoSize = True
        Me.lblHostnaam.Location = New System.Drawing.Point(4, 41)
        Me.lblHostnaam.Name = "lblHostnaam"
        Me.lblHostnaam.Size = New System.Drawing.Size(73, 13)
        Me.lblHostnaam.TabIndex = 29
        Me.lblHostnaam.Text = "Hostnaam/IP:"
        '
        'txtHostNaam
        '
        Me.txtHostNaam.Location = New System.Drawing.Point(80, 38)
        Me.txtHostNaam.Name = "txtHostNaam"
        Me.txtHostNaam.Size = New System.Drawing.Size(100, 20)
        Me.txtHostNaam.TabIndex = 0
        '
        'pnlDataBaseNewLocalMySQLAuthorizeUser
        '
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.btn_14_AuthorizeUser_Next)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.btn_14_AuthorizeUser_Cancel)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.txtPasswordNewUser)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.txtUserNameNewUser)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.Label18)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.Label19)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.txtPasswordExistingUser)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.Label17)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.Label16)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.cbExistingUsers)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.rbAuthorizeNewUser)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.rbAuthorizeExistingUser)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Controls.Add(Me.Label15)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Location = New System.Drawing.Point(1239, 3)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Name = "pnlDataBaseNewLocalMySQLAuthorizeUser"
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.TabIndex = 7
        '
        'btn_14_AuthorizeUser_Next
        '
        Me.btn_14_AuthorizeUser_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_14_AuthorizeUser_Next.Name = "btn_14_AuthorizeUser_Next"
        Me.btn_14_AuthorizeUser_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_14_AuthorizeUser_Next.TabIndex = 7
        Me.btn_14_AuthorizeUser_Next.Text = "Volgende"
        Me.btn_14_AuthorizeUser_Next.UseVisualStyleBackColor = True
        '
        'btn_14_AuthorizeUser_Cancel
        '
        Me.btn_14_AuthorizeUser_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_14_AuthorizeUser_Cancel.Name = "btn_14_AuthorizeUser_Cancel"
        Me.btn_14_AuthorizeUser_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_14_AuthorizeUser_Cancel.TabIndex = 6
        Me.btn_14_AuthorizeUser_Cancel.Text = "Vorige"
        Me.btn_14_AuthorizeUser_Cancel.UseVisualStyleBackColor = True
        '
        'txtPasswordNewUser
        '
        Me.txtPasswordNewUser.Location = New System.Drawing.Point(92, 140)
        Me.txtPasswordNewUser.Name = "txtPasswordNewUser"
        Me.txtPasswordNewUser.Size = New System.Drawing.Size(160, 20)
        Me.txtPasswordNewUser.TabIndex = 5
        Me.txtPasswordNewUser.UseSystemPasswordChar = True
        '
        'txtUserNameNewUser
        '
        Me.txtUserNameNewUser.Location = New System.Drawing.Point(92, 116)
        Me.txtUserNameNewUser.Name = "txtUserNameNewUser"
        Me.txtUserNameNewUser.Size = New System.Drawing.Size(160, 20)
        Me.txtUserNameNewUser.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 140)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "Wachtwoord:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(20, 117)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 13)
        Me.Label19.TabIndex = 24
        Me.Label19.Text = "Gebruiker:"
        '
        'txtPasswordExistingUser
        '
        Me.txtPasswordExistingUser.Location = New System.Drawing.Point(92, 70)
        Me.txtPasswordExistingUser.Name = "txtPasswordExistingUser"
        Me.txtPasswordExistingUser.Size = New System.Drawing.Size(160, 20)
        Me.txtPasswordExistingUser.TabIndex = 2
        Me.txtPasswordExistingUser.UseSystemPasswordChar = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(20, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Wachtwoord:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(20, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Gebruiker:"
        '
        'cbExistingUsers
        '
        Me.cbExistingUsers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExistingUsers.FormattingEnabled = True
        Me.cbExistingUsers.Location = New System.Drawing.Point(92, 44)
        Me.cbExistingUsers.Name = "cbExistingUsers"
        Me.cbExistingUsers.Size = New System.Drawing.Size(160, 21)
        Me.cbExistingUsers.TabIndex = 1
        '
        'rbAuthorizeNewUser
        '
        Me.rbAuthorizeNewUser.AutoSize = True
        Me.rbAuthorizeNewUser.Location = New System.Drawing.Point(4, 93)
        Me.rbAuthorizeNewUser.Name = "rbAuthorizeNewUser"
        Me.rbAuthorizeNewUser.Size = New System.Drawing.Size(156, 17)
        Me.rbAuthorizeNewUser.TabIndex = 3
        Me.rbAuthorizeNewUser.TabStop = True
        Me.rbAuthorizeNewUser.Text = "Autoriseer nieuwe gebruiker"
        Me.rbAuthorizeNewUser.UseVisualStyleBackColor = True
        '
        'rbAuthorizeExistingUser
        '
        Me.rbAuthorizeExistingUser.AutoSize = True
        Me.rbAuthorizeExistingUser.Location = New System.Drawing.Point(4, 24)
        Me.rbAuthorizeExistingUser.Name = "rbAuthorizeExistingUser"
        Me.rbAuthorizeExistingUser.Size = New System.Drawing.Size(172, 17)
        Me.rbAuthorizeExistingUser.TabIndex = 0
        Me.rbAuthorizeExistingUser.TabStop = True
        Me.rbAuthorizeExistingUser.Text = "Autoriseer bestaande gebruiker"
        Me.rbAuthorizeExistingUser.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(4, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(400, 20)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Kies of je een nieuwe of bestaande gebruiker wilt autoriseren voor je database."
        '
        'pnl_Container
        '
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseExistingHostedMySQLOpen)
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseExistingMySQLOpen)
        Me.pnl_Container.Controls.Add(Me.pnlDatabaseExistingSelectType)
        Me.pnl_Container.Controls.Add(Me.pnlHostedMySQLCreateDatabse)
        Me.pnl_Container.Controls.Add(Me.pnlAccountNewValidateVerificationKey)
        Me.pnl_Container.Controls.Add(Me.pnlAccountNewRequestVerificationKey)
        Me.pnl_Container.Controls.Add(Me.pnlSummary)
        Me.pnl_Container.Controls.Add(Me.pnlAccountFirstStep)
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseNewLocalMDBCreate)
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseExistingMDBOpen)
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseNewLocalMySQLCreate)
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseNewLocalMySQLAuthorizeUser)
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseNewLocalChooseType)
        Me.pnl_Container.Controls.Add(Me.pnlAccountExistingLogOn)
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseChoseAction)
        Me.pnl_Container.Controls.Add(Me.pnlDataBaseNewChooseHostedOrLocal)
        Me.pnl_Container.Location = New System.Drawing.Point(52, 104)
        Me.pnl_Container.Name = "pnl_Container"
        Me.pnl_Container.Size = New System.Drawing.Size(1648, 968)
        Me.pnl_Container.TabIndex = 8
        '
        'pnlDataBaseExistingHostedMySQLOpen
        '
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.cbCloudDatabase)
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.DataBaseExistingHostedMySQLOpenNext)
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.DataBaseExistingHostedMySQLOpenCancel)
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.Label45)
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.Label42)
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.txtDataBaseExistingHostedMySQLPassword)
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.txtDataBaseExistingHostedMySQLEMailAdres)
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.Label43)
        Me.pnlDataBaseExistingHostedMySQLOpen.Controls.Add(Me.Label44)
        Me.pnlDataBaseExistingHostedMySQLOpen.Location = New System.Drawing.Point(1240, 604)
        Me.pnlDataBaseExistingHostedMySQLOpen.Name = "pnlDataBaseExistingHostedMySQLOpen"
        Me.pnlDataBaseExistingHostedMySQLOpen.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseExistingHostedMySQLOpen.TabIndex = 16
        '
        'cbCloudDatabase
        '
        Me.cbCloudDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCloudDatabase.FormattingEnabled = True
        Me.cbCloudDatabase.Location = New System.Drawing.Point(88, 112)
        Me.cbCloudDatabase.Name = "cbCloudDatabase"
        Me.cbCloudDatabase.Size = New System.Drawing.Size(140, 21)
        Me.cbCloudDatabase.TabIndex = 62
        '
        'DataBaseExistingHostedMySQLOpenNext
        '
        Me.DataBaseExistingHostedMySQLOpenNext.Location = New System.Drawing.Point(328, 168)
        Me.DataBaseExistingHostedMySQLOpenNext.Name = "DataBaseExistingHostedMySQLOpenNext"
        Me.DataBaseExistingHostedMySQLOpenNext.Size = New System.Drawing.Size(75, 23)
        Me.DataBaseExistingHostedMySQLOpenNext.TabIndex = 4
        Me.DataBaseExistingHostedMySQLOpenNext.Text = "Volgende"
        Me.DataBaseExistingHostedMySQLOpenNext.UseVisualStyleBackColor = True
        '
        'DataBaseExistingHostedMySQLOpenCancel
        '
        Me.DataBaseExistingHostedMySQLOpenCancel.Location = New System.Drawing.Point(252, 168)
        Me.DataBaseExistingHostedMySQLOpenCancel.Name = "DataBaseExistingHostedMySQLOpenCancel"
        Me.DataBaseExistingHostedMySQLOpenCancel.Size = New System.Drawing.Size(75, 23)
        Me.DataBaseExistingHostedMySQLOpenCancel.TabIndex = 3
        Me.DataBaseExistingHostedMySQLOpenCancel.Text = "Vorige"
        Me.DataBaseExistingHostedMySQLOpenCancel.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(4, 4)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(400, 32)
        Me.Label45.TabIndex = 61
        Me.Label45.Text = "Vermeld hier je aanmeldgegevens om je cloud-database te openen."
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(4, 116)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(82, 13)
        Me.Label42.TabIndex = 45
        Me.Label42.Text = "Databasenaam:"
        '
        'txtDataBaseExistingHostedMySQLPassword
        '
        Me.txtDataBaseExistingHostedMySQLPassword.Location = New System.Drawing.Point(88, 88)
        Me.txtDataBaseExistingHostedMySQLPassword.Name = "txtDataBaseExistingHostedMySQLPassword"
        Me.txtDataBaseExistingHostedMySQLPassword.Size = New System.Drawing.Size(140, 20)
        Me.txtDataBaseExistingHostedMySQLPassword.TabIndex = 1
        Me.txtDataBaseExistingHostedMySQLPassword.UseSystemPasswordChar = True
        '
        'txtDataBaseExistingHostedMySQLEMailAdres
        '
        Me.txtDataBaseExistingHostedMySQLEMailAdres.Location = New System.Drawing.Point(88, 64)
        Me.txtDataBaseExistingHostedMySQLEMailAdres.Name = "txtDataBaseExistingHostedMySQLEMailAdres"
        Me.txtDataBaseExistingHostedMySQLEMailAdres.Size = New System.Drawing.Size(140, 20)
        Me.txtDataBaseExistingHostedMySQLEMailAdres.TabIndex = 0
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(4, 92)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(71, 13)
        Me.Label43.TabIndex = 44
        Me.Label43.Text = "Wachtwoord:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(4, 68)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(64, 13)
        Me.Label44.TabIndex = 43
        Me.Label44.Text = "E-mailadres:"
        '
        'pnlDataBaseExistingMySQLOpen
        '
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.Label41)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.Label23)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.Label25)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.Button1)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.Button2)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.txtExistingDBMySQLPassword)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.Label24)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.txtExistingDBMySQLUserName)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.lblDatabase)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.txtExistingDBMySQLDatabaseName)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.txtExistingDBMySQLPort)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.Label26)
        Me.pnlDataBaseExistingMySQLOpen.Controls.Add(Me.txtExistingDBMySQLHost)
        Me.pnlDataBaseExistingMySQLOpen.Location = New System.Drawing.Point(828, 604)
        Me.pnlDataBaseExistingMySQLOpen.Name = "pnlDataBaseExistingMySQLOpen"
        Me.pnlDataBaseExistingMySQLOpen.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseExistingMySQLOpen.TabIndex = 15
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(4, 4)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(400, 32)
        Me.Label41.TabIndex = 60
        Me.Label41.Text = "Vermeld de inlogggevens om een verbinding te maken met een database op een MySQL-s" &
    "erver."
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(4, 144)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 13)
        Me.Label23.TabIndex = 59
        Me.Label23.Text = "Wachtwoord:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(4, 72)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(35, 13)
        Me.Label25.TabIndex = 58
        Me.Label25.Text = "Poort:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(328, 168)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Volgende"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(252, 168)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Vorige"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtExistingDBMySQLPassword
        '
        Me.txtExistingDBMySQLPassword.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.txtExistingDBMySQLPassword.Location = New System.Drawing.Point(76, 140)
        Me.txtExistingDBMySQLPassword.Name = "txtExistingDBMySQLPassword"
        Me.txtExistingDBMySQLPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.txtExistingDBMySQLPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtExistingDBMySQLPassword.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(4, 120)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 13)
        Me.Label24.TabIndex = 55
        Me.Label24.Text = "Gebruiker:"
        '
        'txtExistingDBMySQLUserName
        '
        Me.txtExistingDBMySQLUserName.Location = New System.Drawing.Point(76, 116)
        Me.txtExistingDBMySQLUserName.Name = "txtExistingDBMySQLUserName"
        Me.txtExistingDBMySQLUserName.Size = New System.Drawing.Size(128, 20)
        Me.txtExistingDBMySQLUserName.TabIndex = 3
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(4, 96)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(56, 13)
        Me.lblDatabase.TabIndex = 54
        Me.lblDatabase.Text = "Database:"
        '
        'txtExistingDBMySQLDatabaseName
        '
        Me.txtExistingDBMySQLDatabaseName.Location = New System.Drawing.Point(76, 92)
        Me.txtExistingDBMySQLDatabaseName.Name = "txtExistingDBMySQLDatabaseName"
        Me.txtExistingDBMySQLDatabaseName.Size = New System.Drawing.Size(128, 20)
        Me.txtExistingDBMySQLDatabaseName.TabIndex = 2
        '
        'txtExistingDBMySQLPort
        '
        Me.txtExistingDBMySQLPort.Location = New System.Drawing.Point(76, 68)
        Me.txtExistingDBMySQLPort.Name = "txtExistingDBMySQLPort"
        Me.txtExistingDBMySQLPort.Size = New System.Drawing.Size(128, 20)
        Me.txtExistingDBMySQLPort.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(4, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(58, 13)
        Me.Label26.TabIndex = 53
        Me.Label26.Text = "Hostnaam:"
        '
        'txtExistingDBMySQLHost
        '
        Me.txtExistingDBMySQLHost.Location = New System.Drawing.Point(76, 44)
        Me.txtExistingDBMySQLHost.Name = "txtExistingDBMySQLHost"
        Me.txtExistingDBMySQLHost.Size = New System.Drawing.Size(128, 20)
        Me.txtExistingDBMySQLHost.TabIndex = 0
        '
        'pnlDatabaseExistingSelectType
        '
        Me.pnlDatabaseExistingSelectType.Controls.Add(Me.Label37)
        Me.pnlDatabaseExistingSelectType.Controls.Add(Me.Label38)
        Me.pnlDatabaseExistingSelectType.Controls.Add(Me.rbDatabaseExistingHostedMySQL)
        Me.pnlDatabaseExistingSelectType.Controls.Add(Me.btnDatabaseExistingSelectTypeCancel)
        Me.pnlDatabaseExistingSelectType.Controls.Add(Me.btnDatabaseExistingSelectTypeNext)
        Me.pnlDatabaseExistingSelectType.Controls.Add(Me.rbDatabaseExistingMDB)
        Me.pnlDatabaseExistingSelectType.Controls.Add(Me.rbDatabaseExistingMySQL)
        Me.pnlDatabaseExistingSelectType.Controls.Add(Me.Label39)
        Me.pnlDatabaseExistingSelectType.Location = New System.Drawing.Point(4, 604)
        Me.pnlDatabaseExistingSelectType.Name = "pnlDatabaseExistingSelectType"
        Me.pnlDatabaseExistingSelectType.Size = New System.Drawing.Size(408, 196)
        Me.pnlDatabaseExistingSelectType.TabIndex = 14
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(36, 116)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(364, 28)
        Me.Label37.TabIndex = 27
        Me.Label37.Text = "Deze database draait op je eigen PC; je hebt geen Microsoft Access nodig."
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(36, 51)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(368, 40)
        Me.Label38.TabIndex = 26
        Me.Label38.Text = "Deze database is gehost op onze database-server. Dit is volledig gratis en wij mak" &
    "en elke nacht een back-up zodat je gegevens optimaal veilig zijn. Daarnaast heb " &
    "alleen jij toegang tot je gegevens."
        '
        'rbDatabaseExistingHostedMySQL
        '
        Me.rbDatabaseExistingHostedMySQL.AutoSize = True
        Me.rbDatabaseExistingHostedMySQL.Location = New System.Drawing.Point(4, 31)
        Me.rbDatabaseExistingHostedMySQL.Name = "rbDatabaseExistingHostedMySQL"
        Me.rbDatabaseExistingHostedMySQL.Size = New System.Drawing.Size(120, 17)
        Me.rbDatabaseExistingHostedMySQL.TabIndex = 0
        Me.rbDatabaseExistingHostedMySQL.TabStop = True
        Me.rbDatabaseExistingHostedMySQL.Text = "Een cloud-database"
        Me.rbDatabaseExistingHostedMySQL.UseVisualStyleBackColor = True
        '
        'btnDatabaseExistingSelectTypeCancel
        '
        Me.btnDatabaseExistingSelectTypeCancel.Location = New System.Drawing.Point(252, 168)
        Me.btnDatabaseExistingSelectTypeCancel.Name = "btnDatabaseExistingSelectTypeCancel"
        Me.btnDatabaseExistingSelectTypeCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnDatabaseExistingSelectTypeCancel.TabIndex = 3
        Me.btnDatabaseExistingSelectTypeCancel.Text = "Vorige"
        Me.btnDatabaseExistingSelectTypeCancel.UseVisualStyleBackColor = True
        '
        'btnDatabaseExistingSelectTypeNext
        '
        Me.btnDatabaseExistingSelectTypeNext.Location = New System.Drawing.Point(328, 168)
        Me.btnDatabaseExistingSelectTypeNext.Name = "btnDatabaseExistingSelectTypeNext"
        Me.btnDatabaseExistingSelectTypeNext.Size = New System.Drawing.Size(75, 23)
        Me.btnDatabaseExistingSelectTypeNext.TabIndex = 4
        Me.btnDatabaseExistingSelectTypeNext.Text = "Volgende"
        Me.btnDatabaseExistingSelectTypeNext.UseVisualStyleBackColor = True
        '
        'rbDatabaseExistingMDB
        '
        Me.rbDatabaseExistingMDB.AutoSize = True
        Me.rbDatabaseExistingMDB.Location = New System.Drawing.Point(4, 96)
        Me.rbDatabaseExistingMDB.Name = "rbDatabaseExistingMDB"
        Me.rbDatabaseExistingMDB.Size = New System.Drawing.Size(175, 17)
        Me.rbDatabaseExistingMDB.TabIndex = 1
        Me.rbDatabaseExistingMDB.TabStop = True
        Me.rbDatabaseExistingMDB.Text = "Een Microsoft Access database"
        Me.rbDatabaseExistingMDB.UseVisualStyleBackColor = True
        '
        'rbDatabaseExistingMySQL
        '
        Me.rbDatabaseExistingMySQL.AutoSize = True
        Me.rbDatabaseExistingMySQL.Location = New System.Drawing.Point(4, 140)
        Me.rbDatabaseExistingMySQL.Name = "rbDatabaseExistingMySQL"
        Me.rbDatabaseExistingMySQL.Size = New System.Drawing.Size(228, 17)
        Me.rbDatabaseExistingMySQL.TabIndex = 2
        Me.rbDatabaseExistingMySQL.TabStop = True
        Me.rbDatabaseExistingMySQL.Text = "Een database op een lokale MySQL-server"
        Me.rbDatabaseExistingMySQL.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(4, 3)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(229, 13)
        Me.Label39.TabIndex = 20
        Me.Label39.Text = "Selecteer het type database dat je wilt openen:"
        '
        'pnlHostedMySQLCreateDatabse
        '
        Me.pnlHostedMySQLCreateDatabse.Controls.Add(Me.pgbHostedMySQLCreateDatabase)
        Me.pnlHostedMySQLCreateDatabse.Controls.Add(Me.HostedMySQLCreateDatabaseCancel)
        Me.pnlHostedMySQLCreateDatabse.Controls.Add(Me.btnHostedMySQLCreateDatabaseNext)
        Me.pnlHostedMySQLCreateDatabse.Controls.Add(Me.Label34)
        Me.pnlHostedMySQLCreateDatabse.Controls.Add(Me.txtHostedMySQLUserName)
        Me.pnlHostedMySQLCreateDatabse.Controls.Add(Me.txtHostedMySQLPassword)
        Me.pnlHostedMySQLCreateDatabse.Controls.Add(Me.Label35)
        Me.pnlHostedMySQLCreateDatabse.Controls.Add(Me.Label36)
        Me.pnlHostedMySQLCreateDatabse.Location = New System.Drawing.Point(416, 604)
        Me.pnlHostedMySQLCreateDatabse.Name = "pnlHostedMySQLCreateDatabse"
        Me.pnlHostedMySQLCreateDatabse.Size = New System.Drawing.Size(408, 196)
        Me.pnlHostedMySQLCreateDatabse.TabIndex = 13
        '
        'pgbHostedMySQLCreateDatabase
        '
        Me.pgbHostedMySQLCreateDatabase.Location = New System.Drawing.Point(4, 140)
        Me.pgbHostedMySQLCreateDatabase.Name = "pgbHostedMySQLCreateDatabase"
        Me.pgbHostedMySQLCreateDatabase.Size = New System.Drawing.Size(398, 20)
        Me.pgbHostedMySQLCreateDatabase.TabIndex = 2
        Me.pgbHostedMySQLCreateDatabase.Visible = False
        '
        'HostedMySQLCreateDatabaseCancel
        '
        Me.HostedMySQLCreateDatabaseCancel.Location = New System.Drawing.Point(252, 168)
        Me.HostedMySQLCreateDatabaseCancel.Name = "HostedMySQLCreateDatabaseCancel"
        Me.HostedMySQLCreateDatabaseCancel.Size = New System.Drawing.Size(75, 23)
        Me.HostedMySQLCreateDatabaseCancel.TabIndex = 3
        Me.HostedMySQLCreateDatabaseCancel.Text = "Vorige"
        Me.HostedMySQLCreateDatabaseCancel.UseVisualStyleBackColor = True
        '
        'btnHostedMySQLCreateDatabaseNext
        '
        Me.btnHostedMySQLCreateDatabaseNext.Location = New System.Drawing.Point(328, 168)
        Me.btnHostedMySQLCreateDatabaseNext.Name = "btnHostedMySQLCreateDatabaseNext"
        Me.btnHostedMySQLCreateDatabaseNext.Size = New System.Drawing.Size(75, 23)
        Me.btnHostedMySQLCreateDatabaseNext.TabIndex = 4
        Me.btnHostedMySQLCreateDatabaseNext.Text = "Volgende"
        Me.btnHostedMySQLCreateDatabaseNext.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(4, 72)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(64, 13)
        Me.Label34.TabIndex = 39
        Me.Label34.Text = "E-mailadres:"
        '
        'txtHostedMySQLUserName
        '
        Me.txtHostedMySQLUserName.Location = New System.Drawing.Point(92, 68)
        Me.txtHostedMySQLUserName.Name = "txtHostedMySQLUserName"
        Me.txtHostedMySQLUserName.Size = New System.Drawing.Size(240, 20)
        Me.txtHostedMySQLUserName.TabIndex = 0
        '
        'txtHostedMySQLPassword
        '
        Me.txtHostedMySQLPassword.Location = New System.Drawing.Point(92, 92)
        Me.txtHostedMySQLPassword.Name = "txtHostedMySQLPassword"
        Me.txtHostedMySQLPassword.Size = New System.Drawing.Size(240, 20)
        Me.txtHostedMySQLPassword.TabIndex = 1
        Me.txtHostedMySQLPassword.UseSystemPasswordChar = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(4, 96)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(71, 13)
        Me.Label35.TabIndex = 40
        Me.Label35.Text = "Wachtwoord:"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(4, 4)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(400, 52)
        Me.Label36.TabIndex = 38
        Me.Label36.Text = "De aanmeldgegevens voor een cloud-database zijn de zelfde als voor je MuziekDatab" &
    "ase-account. Je hebt nog geen account, deze kun je later aanvragen op basis van " &
    "de gegevens die je hier opgeeft."
        '
        'pnlAccountNewValidateVerificationKey
        '
        Me.pnlAccountNewValidateVerificationKey.Controls.Add(Me.btnProvideKeyLater)
        Me.pnlAccountNewValidateVerificationKey.Controls.Add(Me.btnAccountActivateNext)
        Me.pnlAccountNewValidateVerificationKey.Controls.Add(Me.btnAccountActivateCancel)
        Me.pnlAccountNewValidateVerificationKey.Controls.Add(Me.txtVerificatieKey)
        Me.pnlAccountNewValidateVerificationKey.Controls.Add(Me.Label33)
        Me.pnlAccountNewValidateVerificationKey.Controls.Add(Me.Label32)
        Me.pnlAccountNewValidateVerificationKey.Location = New System.Drawing.Point(1240, 404)
        Me.pnlAccountNewValidateVerificationKey.Name = "pnlAccountNewValidateVerificationKey"
        Me.pnlAccountNewValidateVerificationKey.Size = New System.Drawing.Size(408, 196)
        Me.pnlAccountNewValidateVerificationKey.TabIndex = 12
        '
        'btnProvideKeyLater
        '
        Me.btnProvideKeyLater.Location = New System.Drawing.Point(132, 168)
        Me.btnProvideKeyLater.Name = "btnProvideKeyLater"
        Me.btnProvideKeyLater.Size = New System.Drawing.Size(119, 23)
        Me.btnProvideKeyLater.TabIndex = 3
        Me.btnProvideKeyLater.Text = "Later sleutel opgeven"
        Me.btnProvideKeyLater.UseVisualStyleBackColor = True
        '
        'btnAccountActivateNext
        '
        Me.btnAccountActivateNext.Location = New System.Drawing.Point(328, 168)
        Me.btnAccountActivateNext.Name = "btnAccountActivateNext"
        Me.btnAccountActivateNext.Size = New System.Drawing.Size(75, 23)
        Me.btnAccountActivateNext.TabIndex = 2
        Me.btnAccountActivateNext.Text = "Volgende"
        Me.btnAccountActivateNext.UseVisualStyleBackColor = True
        '
        'btnAccountActivateCancel
        '
        Me.btnAccountActivateCancel.Location = New System.Drawing.Point(252, 168)
        Me.btnAccountActivateCancel.Name = "btnAccountActivateCancel"
        Me.btnAccountActivateCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnAccountActivateCancel.TabIndex = 1
        Me.btnAccountActivateCancel.Text = "Vorige"
        Me.btnAccountActivateCancel.UseVisualStyleBackColor = True
        '
        'txtVerificatieKey
        '
        Me.txtVerificatieKey.Location = New System.Drawing.Point(104, 124)
        Me.txtVerificatieKey.Name = "txtVerificatieKey"
        Me.txtVerificatieKey.Size = New System.Drawing.Size(296, 20)
        Me.txtVerificatieKey.TabIndex = 0
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(4, 128)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 13)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Verificatie-sleutel:"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(4, 4)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(396, 112)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = resources.GetString("Label32.Text")
        '
        'pnlAccountNewRequestVerificationKey
        '
        Me.pnlAccountNewRequestVerificationKey.Controls.Add(Me.Label30)
        Me.pnlAccountNewRequestVerificationKey.Controls.Add(Me.txtNewAccountUserName)
        Me.pnlAccountNewRequestVerificationKey.Controls.Add(Me.txtNewAccountPassword)
        Me.pnlAccountNewRequestVerificationKey.Controls.Add(Me.Label31)
        Me.pnlAccountNewRequestVerificationKey.Controls.Add(Me.btnAccountRequestVerificationKeyNext)
        Me.pnlAccountNewRequestVerificationKey.Controls.Add(Me.btnAccountRequestVerificationKeyCancel)
        Me.pnlAccountNewRequestVerificationKey.Controls.Add(Me.Label20)
        Me.pnlAccountNewRequestVerificationKey.Location = New System.Drawing.Point(828, 404)
        Me.pnlAccountNewRequestVerificationKey.Name = "pnlAccountNewRequestVerificationKey"
        Me.pnlAccountNewRequestVerificationKey.Size = New System.Drawing.Size(408, 196)
        Me.pnlAccountNewRequestVerificationKey.TabIndex = 11
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, 120)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 13)
        Me.Label30.TabIndex = 24
        Me.Label30.Text = "E-mailadres:"
        '
        'txtNewAccountUserName
        '
        Me.txtNewAccountUserName.Location = New System.Drawing.Point(104, 116)
        Me.txtNewAccountUserName.Name = "txtNewAccountUserName"
        Me.txtNewAccountUserName.Size = New System.Drawing.Size(264, 20)
        Me.txtNewAccountUserName.TabIndex = 0
        '
        'txtNewAccountPassword
        '
        Me.txtNewAccountPassword.Location = New System.Drawing.Point(104, 140)
        Me.txtNewAccountPassword.Name = "txtNewAccountPassword"
        Me.txtNewAccountPassword.Size = New System.Drawing.Size(264, 20)
        Me.txtNewAccountPassword.TabIndex = 1
        Me.txtNewAccountPassword.UseSystemPasswordChar = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(4, 144)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(71, 13)
        Me.Label31.TabIndex = 26
        Me.Label31.Text = "Wachtwoord:"
        '
        'btnAccountRequestVerificationKeyNext
        '
        Me.btnAccountRequestVerificationKeyNext.Location = New System.Drawing.Point(328, 168)
        Me.btnAccountRequestVerificationKeyNext.Name = "btnAccountRequestVerificationKeyNext"
        Me.btnAccountRequestVerificationKeyNext.Size = New System.Drawing.Size(75, 23)
        Me.btnAccountRequestVerificationKeyNext.TabIndex = 3
        Me.btnAccountRequestVerificationKeyNext.Text = "Volgende"
        Me.btnAccountRequestVerificationKeyNext.UseVisualStyleBackColor = True
        '
        'btnAccountRequestVerificationKeyCancel
        '
        Me.btnAccountRequestVerificationKeyCancel.Location = New System.Drawing.Point(252, 168)
        Me.btnAccountRequestVerificationKeyCancel.Name = "btnAccountRequestVerificationKeyCancel"
        Me.btnAccountRequestVerificationKeyCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnAccountRequestVerificationKeyCancel.TabIndex = 2
        Me.btnAccountRequestVerificationKeyCancel.Text = "Vorige"
        Me.btnAccountRequestVerificationKeyCancel.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(4, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(396, 112)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = resources.GetString("Label20.Text")
        '
        'pnlSummary
        '
        Me.pnlSummary.Controls.Add(Me.Panel2)
        Me.pnlSummary.Controls.Add(Me.btn_16_Close)
        Me.pnlSummary.Location = New System.Drawing.Point(415, 403)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(408, 196)
        Me.pnlSummary.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblEndMessage)
        Me.Panel2.Location = New System.Drawing.Point(8, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(392, 136)
        Me.Panel2.TabIndex = 12
        '
        'lblEndMessage
        '
        Me.lblEndMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEndMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblEndMessage.Name = "lblEndMessage"
        Me.lblEndMessage.Size = New System.Drawing.Size(392, 136)
        Me.lblEndMessage.TabIndex = 0
        Me.lblEndMessage.Text = "Label30"
        Me.lblEndMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_16_Close
        '
        Me.btn_16_Close.Location = New System.Drawing.Point(328, 168)
        Me.btn_16_Close.Name = "btn_16_Close"
        Me.btn_16_Close.Size = New System.Drawing.Size(75, 23)
        Me.btn_16_Close.TabIndex = 0
        Me.btn_16_Close.Text = "Sluiten"
        Me.btn_16_Close.UseVisualStyleBackColor = True
        '
        'pnlDataBaseNewLocalMDBCreate
        '
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.btn_15_CreateLocalMDBDB_Next)
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.btn_15_CreateLocalMDBDB_Cancel)
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.pgbMDBCreateDatabase)
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.btnCreateMDBGetLocation)
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.txtCreateNewMDB_Location)
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.Label28)
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.Label29)
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.txtCreateNewMDB_Name)
        Me.pnlDataBaseNewLocalMDBCreate.Controls.Add(Me.Label27)
        Me.pnlDataBaseNewLocalMDBCreate.Location = New System.Drawing.Point(827, 3)
        Me.pnlDataBaseNewLocalMDBCreate.Name = "pnlDataBaseNewLocalMDBCreate"
        Me.pnlDataBaseNewLocalMDBCreate.Size = New System.Drawing.Size(408, 196)
        Me.pnlDataBaseNewLocalMDBCreate.TabIndex = 9
        '
        'btn_15_CreateLocalMDBDB_Next
        '
        Me.btn_15_CreateLocalMDBDB_Next.Location = New System.Drawing.Point(328, 168)
        Me.btn_15_CreateLocalMDBDB_Next.Name = "btn_15_CreateLocalMDBDB_Next"
        Me.btn_15_CreateLocalMDBDB_Next.Size = New System.Drawing.Size(75, 23)
        Me.btn_15_CreateLocalMDBDB_Next.TabIndex = 5
        Me.btn_15_CreateLocalMDBDB_Next.Text = "Volgende"
        Me.btn_15_CreateLocalMDBDB_Next.UseVisualStyleBackColor = True
        '
        'btn_15_CreateLocalMDBDB_Cancel
        '
        Me.btn_15_CreateLocalMDBDB_Cancel.Location = New System.Drawing.Point(252, 168)
        Me.btn_15_CreateLocalMDBDB_Cancel.Name = "btn_15_CreateLocalMDBDB_Cancel"
        Me.btn_15_CreateLocalMDBDB_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_15_CreateLocalMDBDB_Cancel.TabIndex = 4
        Me.btn_15_CreateLocalMDBDB_Cancel.Text = "Vorige"
        Me.btn_15_CreateLocalMDBDB_Cancel.UseVisualStyleBackColor = True
        '
        'pgbMDBCreateDatabase
        '
        Me.pgbMDBCreateDatabase.Location = New System.Drawing.Point(4, 140)
        Me.pgbMDBCreateDatabase.Name = "pgbMDBCreateDatabase"
        Me.pgbMDBCreateDatabase.Size = New System.Drawing.Size(398, 20)
        Me.pgbMDBCreateDatabase.TabIndex = 3
        Me.pgbMDBCreateDatabase.Visible = False
        '
        'btnCreateMDBGetLocation
        '
        Me.btnCreateMDBGetLocation.Image = My.Resources.Resources.folder_16
        Me.btnCreateMDBGetLocation.Location = New System.Drawing.Point(372, 81)
        Me.btnCreateMDBGetLocation.Name = "btnCreateMDBGetLocation"
        Me.btnCreateMDBGetLocation.Size = New System.Drawing.Size(28, 23)
        Me.btnCreateMDBGetLocation.TabIndex = 2
        Me.btnCreateMDBGetLocation.UseVisualStyleBackColor = True
        '
        'txtCreateNewMDB_Location
        '
        Me.txtCreateNewMDB_Location.Location = New System.Drawing.Point(67, 83)
        Me.txtCreateNewMDB_Location.Name = "txtCreateNewMDB_Location"
        Me.txtCreateNewMDB_Location.Size = New System.Drawing.Size(301, 20)
        Me.txtCreateNewMDB_Location.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 86)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 13)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "Locatie:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(12, 60)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(38, 13)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "Naam:"
        '
        'txtCreateNewMDB_Name
        '
        Me.txtCreateNewMDB_Name.Location = New System.Drawing.Point(67, 57)
        Me.txtCreateNewMDB_Name.Name = "txtCreateNewMDB_Name"
        Me.txtCreateNewMDB_Name.Size = New System.Drawing.Size(174, 20)
        Me.txtCreateNewMDB_Name.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(4, 4)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(400, 40)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Geef de naam en de locatie op om een nieuwe Microsoft Access database aan te make" &
    "n."
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'pnl_Main
        '
        Me.pnl_Main.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_Main.Controls.Add(Me.pnl_Container)
        Me.pnl_Main.Controls.Add(Me.Label2)
        Me.pnl_Main.Controls.Add(Me.Label1)
        Me.pnl_Main.Location = New System.Drawing.Point(8, 8)
        Me.pnl_Main.Name = "pnl_Main"
        Me.pnl_Main.Size = New System.Drawing.Size(1704, 1080)
        Me.pnl_Main.TabIndex = 9
        '
        'Frm_002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(1732, 1092)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnl_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(543, 329)
        Me.Name = "Frm_002"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wizard configureren MuziekDatabase"
        Me.pnlAccountFirstStep.ResumeLayout(False)
        Me.pnlAccountFirstStep.PerformLayout()
        Me.pnlAccountExistingLogOn.ResumeLayout(False)
        Me.pnlAccountExistingLogOn.PerformLayout()
        Me.pnlDataBaseNewChooseHostedOrLocal.ResumeLayout(False)
        Me.pnlDataBaseNewChooseHostedOrLocal.PerformLayout()
        Me.pnlDataBaseChoseAction.ResumeLayout(False)
        Me.pnlDataBaseChoseAction.PerformLayout()
        Me.pnlDataBaseExistingMDBOpen.ResumeLayout(False)
        Me.pnlDataBaseExistingMDBOpen.PerformLayout()
        Me.pnlDataBaseNewLocalChooseType.ResumeLayout(False)
        Me.pnlDataBaseNewLocalChooseType.PerformLayout()
        Me.pnlDataBaseNewLocalMySQLCreate.ResumeLayout(False)
        Me.pnlDataBaseNewLocalMySQLCreate.PerformLayout()
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.ResumeLayout(False)
        Me.pnlDataBaseNewLocalMySQLAuthorizeUser.PerformLayout()
        Me.pnl_Container.ResumeLayout(False)
        Me.pnlDataBaseExistingHostedMySQLOpen.ResumeLayout(False)
        Me.pnlDataBaseExistingHostedMySQLOpen.PerformLayout()
        Me.pnlDataBaseExistingMySQLOpen.ResumeLayout(False)
        Me.pnlDataBaseExistingMySQLOpen.PerformLayout()
        Me.pnlDatabaseExistingSelectType.ResumeLayout(False)
        Me.pnlDatabaseExistingSelectType.PerformLayout()
        Me.pnlHostedMySQLCreateDatabse.ResumeLayout(False)
        Me.pnlHostedMySQLCreateDatabse.PerformLayout()
        Me.pnlAccountNewValidateVerificationKey.ResumeLayout(False)
        Me.pnlAccountNewValidateVerificationKey.PerformLayout()
        Me.pnlAccountNewRequestVerificationKey.ResumeLayout(False)
        Me.pnlAccountNewRequestVerificationKey.PerformLayout()
        Me.pnlSummary.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlDataBaseNewLocalMDBCreate.ResumeLayout(False)
        Me.pnlDataBaseNewLocalMDBCreate.PerformLayout()
        Me.pnl_Main.ResumeLayout(False)
        Me.pnl_Main.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
