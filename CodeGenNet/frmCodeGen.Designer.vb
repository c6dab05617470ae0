Partial Class frmCodeGen
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents grpStep1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUID As System.Windows.Forms.TextBox
    Friend WithEvents txtServerName As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpStep2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDeSelectAllTables As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAllTables As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboTables As System.Windows.Forms.CheckedListBox
    Friend WithEvents grpStep3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCodeTargetASP As System.Windows.Forms.RadioButton
    Friend WithEvents cmdCodeTarget As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDAL As System.Windows.Forms.CheckBox
    Friend WithEvents chkBL As System.Windows.Forms.CheckBox
    Friend WithEvents chkDetail As System.Windows.Forms.CheckBox
    Friend WithEvents chkmaster As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus As System.Windows.Forms.Label
    Friend WithEvents lstResults As System.Windows.Forms.ListBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdGenerate As System.Windows.Forms.Button
    Friend WithEvents picDB As System.Windows.Forms.PictureBox
    Friend WithEvents picTables As System.Windows.Forms.PictureBox
    Friend WithEvents picOptions As System.Windows.Forms.PictureBox
    Friend WithEvents picOutput As System.Windows.Forms.PictureBox
    Friend WithEvents picResults As System.Windows.Forms.PictureBox
    Friend WithEvents grpStep5 As System.Windows.Forms.GroupBox
    Friend WithEvents grpStep6 As System.Windows.Forms.GroupBox
    Friend WithEvents grpStep4 As System.Windows.Forms.GroupBox
    Friend WithEvents optConfigFile As System.Windows.Forms.RadioButton
    Friend WithEvents optHardcode As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtProj As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents picProj As System.Windows.Forms.PictureBox
    Friend WithEvents optFull As System.Windows.Forms.CheckBox
    Friend WithEvents cboCatalog As System.Windows.Forms.ComboBox
    Friend WithEvents grpASPNET As System.Windows.Forms.GroupBox
    Friend WithEvents optCommonHard As System.Windows.Forms.RadioButton
    Friend WithEvents optCommonBas As System.Windows.Forms.RadioButton
    Friend WithEvents grpUIModule As System.Windows.Forms.GroupBox
    Friend WithEvents chkWebSeparate As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents grdDBRuntime As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtAPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtAUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtDBFilename As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowserDB As System.Windows.Forms.Button
    Friend WithEvents cboDBType As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents grpAccess As System.Windows.Forms.GroupBox
    Friend WithEvents grpSQL As System.Windows.Forms.GroupBox
    Friend WithEvents cmdConnectA As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdLoadSample As System.Windows.Forms.Button
    Friend WithEvents chkIntegratedA As System.Windows.Forms.CheckBox
    Friend WithEvents chkIntegrated As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCodeGen))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdFinish = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.grpStep1 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboDBType = New System.Windows.Forms.ComboBox
        Me.grpSQL = New System.Windows.Forms.GroupBox
        Me.chkIntegrated = New System.Windows.Forms.CheckBox
        Me.cmdConnect = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboCatalog = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUID = New System.Windows.Forms.TextBox
        Me.txtServerName = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.grpAccess = New System.Windows.Forms.GroupBox
        Me.chkIntegratedA = New System.Windows.Forms.CheckBox
        Me.cmdLoadSample = New System.Windows.Forms.Button
        Me.cmdBrowserDB = New System.Windows.Forms.Button
        Me.cmdConnectA = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtAPassword = New System.Windows.Forms.TextBox
        Me.txtAUserID = New System.Windows.Forms.TextBox
        Me.txtDBFilename = New System.Windows.Forms.TextBox
        Me.grpStep2 = New System.Windows.Forms.GroupBox
        Me.cmdDeSelectAllTables = New System.Windows.Forms.Button
        Me.cmdSelectAllTables = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboTables = New System.Windows.Forms.CheckedListBox
        Me.grpStep3 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdCodeTargetASP = New System.Windows.Forms.RadioButton
        Me.cmdCodeTarget = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optFull = New System.Windows.Forms.CheckBox
        Me.chkDAL = New System.Windows.Forms.CheckBox
        Me.chkBL = New System.Windows.Forms.CheckBox
        Me.chkDetail = New System.Windows.Forms.CheckBox
        Me.chkmaster = New System.Windows.Forms.CheckBox
        Me.grpStep5 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.grpStep6 = New System.Windows.Forms.GroupBox
        Me.cmdGenerate = New System.Windows.Forms.Button
        Me.lstResults = New System.Windows.Forms.ListBox
        Me.txtStatus = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.picDB = New System.Windows.Forms.PictureBox
        Me.picTables = New System.Windows.Forms.PictureBox
        Me.picOptions = New System.Windows.Forms.PictureBox
        Me.picOutput = New System.Windows.Forms.PictureBox
        Me.picResults = New System.Windows.Forms.PictureBox
        Me.picProj = New System.Windows.Forms.PictureBox
        Me.grpStep4 = New System.Windows.Forms.GroupBox
        Me.grpASPNET = New System.Windows.Forms.GroupBox
        Me.chkWebSeparate = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtProj = New System.Windows.Forms.TextBox
        Me.grdDBRuntime = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtConnectionString = New System.Windows.Forms.TextBox
        Me.optHardcode = New System.Windows.Forms.RadioButton
        Me.optConfigFile = New System.Windows.Forms.RadioButton
        Me.grpUIModule = New System.Windows.Forms.GroupBox
        Me.optCommonHard = New System.Windows.Forms.RadioButton
        Me.optCommonBas = New System.Windows.Forms.RadioButton
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.grpStep1.SuspendLayout()
        Me.grpSQL.SuspendLayout()
        Me.grpAccess.SuspendLayout()
        Me.grpStep2.SuspendLayout()
        Me.grpStep3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpStep5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grpStep6.SuspendLayout()
        Me.grpStep4.SuspendLayout()
        Me.grpASPNET.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.grdDBRuntime.SuspendLayout()
        Me.grpUIModule.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.White
        Me.cmdCancel.Location = New System.Drawing.Point(416, 344)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(56, 24)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Quit"
        '
        'cmdFinish
        '
        Me.cmdFinish.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdFinish.Enabled = False
        Me.cmdFinish.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFinish.ForeColor = System.Drawing.Color.White
        Me.cmdFinish.Location = New System.Drawing.Point(480, 344)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(56, 24)
        Me.cmdFinish.TabIndex = 9
        Me.cmdFinish.Text = "&Finish"
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdNext.Enabled = False
        Me.cmdNext.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNext.ForeColor = System.Drawing.Color.White
        Me.cmdNext.Location = New System.Drawing.Point(288, 344)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(56, 24)
        Me.cmdNext.TabIndex = 6
        Me.cmdNext.Text = "Next >"
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdBack.Enabled = False
        Me.cmdBack.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBack.ForeColor = System.Drawing.Color.White
        Me.cmdBack.Location = New System.Drawing.Point(224, 344)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(56, 24)
        Me.cmdBack.TabIndex = 5
        Me.cmdBack.Text = "< Back"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 350)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(188, 24)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'grpStep1
        '
        Me.grpStep1.Controls.Add(Me.grpAccess)
        Me.grpStep1.Controls.Add(Me.Label13)
        Me.grpStep1.Controls.Add(Me.cboDBType)
        Me.grpStep1.Controls.Add(Me.grpSQL)
        Me.grpStep1.Controls.Add(Me.PictureBox1)
        Me.grpStep1.Location = New System.Drawing.Point(12, 42)
        Me.grpStep1.Name = "grpStep1"
        Me.grpStep1.Size = New System.Drawing.Size(524, 288)
        Me.grpStep1.TabIndex = 9
        Me.grpStep1.TabStop = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(88, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 16)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Database Type:"
        '
        'cboDBType
        '
        Me.cboDBType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDBType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDBType.Location = New System.Drawing.Point(200, 64)
        Me.cboDBType.Name = "cboDBType"
        Me.cboDBType.Size = New System.Drawing.Size(192, 21)
        Me.cboDBType.TabIndex = 10
        '
        'grpSQL
        '
        Me.grpSQL.Controls.Add(Me.chkIntegrated)
        Me.grpSQL.Controls.Add(Me.cmdConnect)
        Me.grpSQL.Controls.Add(Me.Label1)
        Me.grpSQL.Controls.Add(Me.cboCatalog)
        Me.grpSQL.Controls.Add(Me.Label6)
        Me.grpSQL.Controls.Add(Me.Label5)
        Me.grpSQL.Controls.Add(Me.Label4)
        Me.grpSQL.Controls.Add(Me.Label3)
        Me.grpSQL.Controls.Add(Me.txtPassword)
        Me.grpSQL.Controls.Add(Me.txtUID)
        Me.grpSQL.Controls.Add(Me.txtServerName)
        Me.grpSQL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSQL.Location = New System.Drawing.Point(64, 88)
        Me.grpSQL.Name = "grpSQL"
        Me.grpSQL.Size = New System.Drawing.Size(384, 184)
        Me.grpSQL.TabIndex = 7
        Me.grpSQL.TabStop = False
        Me.grpSQL.Visible = False
        '
        'chkIntegrated
        '
        Me.chkIntegrated.Location = New System.Drawing.Point(160, 104)
        Me.chkIntegrated.Name = "chkIntegrated"
        Me.chkIntegrated.Size = New System.Drawing.Size(152, 24)
        Me.chkIntegrated.TabIndex = 12
        Me.chkIntegrated.Text = "Integrated Security"
        '
        'cmdConnect
        '
        Me.cmdConnect.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdConnect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConnect.ForeColor = System.Drawing.Color.White
        Me.cmdConnect.Location = New System.Drawing.Point(264, 80)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(72, 20)
        Me.cmdConnect.TabIndex = 3
        Me.cmdConnect.Text = "Connect.."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(64, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 24)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Specify the MS SQL Server name and login information and choose the database to b" & _
            "egin."
        '
        'cboCatalog
        '
        Me.cboCatalog.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCatalog.Location = New System.Drawing.Point(160, 128)
        Me.cboCatalog.Name = "cboCatalog"
        Me.cboCatalog.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(56, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Password:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(56, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Login ID:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Database/Catalog:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "SQL Server Name:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(160, 80)
        Me.txtPassword.MaxLength = 35
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.Text = ""
        '
        'txtUID
        '
        Me.txtUID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUID.Location = New System.Drawing.Point(160, 56)
        Me.txtUID.MaxLength = 35
        Me.txtUID.Name = "txtUID"
        Me.txtUID.TabIndex = 1
        Me.txtUID.Text = ""
        '
        'txtServerName
        '
        Me.txtServerName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServerName.Location = New System.Drawing.Point(160, 32)
        Me.txtServerName.MaxLength = 75
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(180, 21)
        Me.txtServerName.TabIndex = 0
        Me.txtServerName.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(120, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(288, 28)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'grpAccess
        '
        Me.grpAccess.Controls.Add(Me.chkIntegratedA)
        Me.grpAccess.Controls.Add(Me.cmdLoadSample)
        Me.grpAccess.Controls.Add(Me.cmdBrowserDB)
        Me.grpAccess.Controls.Add(Me.cmdConnectA)
        Me.grpAccess.Controls.Add(Me.Label2)
        Me.grpAccess.Controls.Add(Me.Label10)
        Me.grpAccess.Controls.Add(Me.Label11)
        Me.grpAccess.Controls.Add(Me.Label14)
        Me.grpAccess.Controls.Add(Me.txtAPassword)
        Me.grpAccess.Controls.Add(Me.txtAUserID)
        Me.grpAccess.Controls.Add(Me.txtDBFilename)
        Me.grpAccess.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAccess.Location = New System.Drawing.Point(40, 88)
        Me.grpAccess.Name = "grpAccess"
        Me.grpAccess.Size = New System.Drawing.Size(440, 184)
        Me.grpAccess.TabIndex = 9
        Me.grpAccess.TabStop = False
        '
        'chkIntegratedA
        '
        Me.chkIntegratedA.Location = New System.Drawing.Point(160, 104)
        Me.chkIntegratedA.Name = "chkIntegratedA"
        Me.chkIntegratedA.Size = New System.Drawing.Size(152, 24)
        Me.chkIntegratedA.TabIndex = 11
        Me.chkIntegratedA.Text = "Integrated Security"
        '
        'cmdLoadSample
        '
        Me.cmdLoadSample.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdLoadSample.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoadSample.ForeColor = System.Drawing.Color.DimGray
        Me.cmdLoadSample.Location = New System.Drawing.Point(104, 128)
        Me.cmdLoadSample.Name = "cmdLoadSample"
        Me.cmdLoadSample.Size = New System.Drawing.Size(232, 20)
        Me.cmdLoadSample.TabIndex = 10
        Me.cmdLoadSample.Text = "Load Northwind Sample Database.."
        '
        'cmdBrowserDB
        '
        Me.cmdBrowserDB.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdBrowserDB.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowserDB.ForeColor = System.Drawing.Color.White
        Me.cmdBrowserDB.Location = New System.Drawing.Point(360, 32)
        Me.cmdBrowserDB.Name = "cmdBrowserDB"
        Me.cmdBrowserDB.Size = New System.Drawing.Size(72, 20)
        Me.cmdBrowserDB.TabIndex = 9
        Me.cmdBrowserDB.Text = "Browse.."
        '
        'cmdConnectA
        '
        Me.cmdConnectA.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdConnectA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConnectA.ForeColor = System.Drawing.Color.White
        Me.cmdConnectA.Location = New System.Drawing.Point(264, 80)
        Me.cmdConnectA.Name = "cmdConnectA"
        Me.cmdConnectA.Size = New System.Drawing.Size(72, 20)
        Me.cmdConnectA.TabIndex = 3
        Me.cmdConnectA.Text = "Connect.."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(64, 152)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(280, 24)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Specify the MS Access Database  information and click Connect to start."
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(56, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 12)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Password:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(56, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 12)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Login ID:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(144, 12)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "MS Access Filename:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAPassword
        '
        Me.txtAPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAPassword.Location = New System.Drawing.Point(160, 80)
        Me.txtAPassword.MaxLength = 35
        Me.txtAPassword.Name = "txtAPassword"
        Me.txtAPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAPassword.TabIndex = 2
        Me.txtAPassword.Text = ""
        '
        'txtAUserID
        '
        Me.txtAUserID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAUserID.Location = New System.Drawing.Point(160, 56)
        Me.txtAUserID.MaxLength = 35
        Me.txtAUserID.Name = "txtAUserID"
        Me.txtAUserID.TabIndex = 1
        Me.txtAUserID.Text = ""
        '
        'txtDBFilename
        '
        Me.txtDBFilename.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBFilename.Location = New System.Drawing.Point(160, 32)
        Me.txtDBFilename.MaxLength = 75
        Me.txtDBFilename.Name = "txtDBFilename"
        Me.txtDBFilename.Size = New System.Drawing.Size(200, 21)
        Me.txtDBFilename.TabIndex = 0
        Me.txtDBFilename.Text = ""
        '
        'grpStep2
        '
        Me.grpStep2.Controls.Add(Me.cmdDeSelectAllTables)
        Me.grpStep2.Controls.Add(Me.cmdSelectAllTables)
        Me.grpStep2.Controls.Add(Me.Label7)
        Me.grpStep2.Controls.Add(Me.cboTables)
        Me.grpStep2.Location = New System.Drawing.Point(12, 42)
        Me.grpStep2.Name = "grpStep2"
        Me.grpStep2.Size = New System.Drawing.Size(524, 288)
        Me.grpStep2.TabIndex = 16
        Me.grpStep2.TabStop = False
        Me.grpStep2.Visible = False
        '
        'cmdDeSelectAllTables
        '
        Me.cmdDeSelectAllTables.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdDeSelectAllTables.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeSelectAllTables.ForeColor = System.Drawing.Color.White
        Me.cmdDeSelectAllTables.Location = New System.Drawing.Point(392, 148)
        Me.cmdDeSelectAllTables.Name = "cmdDeSelectAllTables"
        Me.cmdDeSelectAllTables.Size = New System.Drawing.Size(104, 23)
        Me.cmdDeSelectAllTables.TabIndex = 7
        Me.cmdDeSelectAllTables.Text = "Unselect All"
        '
        'cmdSelectAllTables
        '
        Me.cmdSelectAllTables.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSelectAllTables.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAllTables.ForeColor = System.Drawing.Color.White
        Me.cmdSelectAllTables.Location = New System.Drawing.Point(392, 116)
        Me.cmdSelectAllTables.Name = "cmdSelectAllTables"
        Me.cmdSelectAllTables.Size = New System.Drawing.Size(104, 23)
        Me.cmdSelectAllTables.TabIndex = 6
        Me.cmdSelectAllTables.Text = "Select All"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(372, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(140, 64)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Please select the table or table(s) to generate code from:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboTables
        '
        Me.cboTables.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTables.Location = New System.Drawing.Point(12, 20)
        Me.cboTables.Name = "cboTables"
        Me.cboTables.Size = New System.Drawing.Size(356, 244)
        Me.cboTables.TabIndex = 4
        '
        'grpStep3
        '
        Me.grpStep3.Controls.Add(Me.GroupBox3)
        Me.grpStep3.Controls.Add(Me.GroupBox2)
        Me.grpStep3.Location = New System.Drawing.Point(12, 42)
        Me.grpStep3.Name = "grpStep3"
        Me.grpStep3.Size = New System.Drawing.Size(524, 288)
        Me.grpStep3.TabIndex = 17
        Me.grpStep3.TabStop = False
        Me.grpStep3.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdCodeTargetASP)
        Me.GroupBox3.Controls.Add(Me.cmdCodeTarget)
        Me.GroupBox3.Location = New System.Drawing.Point(64, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(400, 56)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Project Type:"
        '
        'cmdCodeTargetASP
        '
        Me.cmdCodeTargetASP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCodeTargetASP.Location = New System.Drawing.Point(184, 24)
        Me.cmdCodeTargetASP.Name = "cmdCodeTargetASP"
        Me.cmdCodeTargetASP.Size = New System.Drawing.Size(160, 24)
        Me.cmdCodeTargetASP.TabIndex = 11
        Me.cmdCodeTargetASP.Text = "ASP.NET Web Forms"
        '
        'cmdCodeTarget
        '
        Me.cmdCodeTarget.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCodeTarget.Location = New System.Drawing.Point(40, 24)
        Me.cmdCodeTarget.Name = "cmdCodeTarget"
        Me.cmdCodeTarget.Size = New System.Drawing.Size(136, 24)
        Me.cmdCodeTarget.TabIndex = 10
        Me.cmdCodeTarget.Text = "Windows Forms"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optFull)
        Me.GroupBox2.Controls.Add(Me.chkDAL)
        Me.GroupBox2.Controls.Add(Me.chkBL)
        Me.GroupBox2.Controls.Add(Me.chkDetail)
        Me.GroupBox2.Controls.Add(Me.chkmaster)
        Me.GroupBox2.Location = New System.Drawing.Point(64, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(404, 168)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Code Components"
        '
        'optFull
        '
        Me.optFull.Checked = True
        Me.optFull.CheckState = System.Windows.Forms.CheckState.Checked
        Me.optFull.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFull.Location = New System.Drawing.Point(64, 24)
        Me.optFull.Name = "optFull"
        Me.optFull.Size = New System.Drawing.Size(264, 24)
        Me.optFull.TabIndex = 14
        Me.optFull.Text = "Create Full .NET Project"
        '
        'chkDAL
        '
        Me.chkDAL.Checked = True
        Me.chkDAL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDAL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDAL.Location = New System.Drawing.Point(64, 128)
        Me.chkDAL.Name = "chkDAL"
        Me.chkDAL.Size = New System.Drawing.Size(272, 24)
        Me.chkDAL.TabIndex = 3
        Me.chkDAL.Text = "Generate Data Access Layer"
        '
        'chkBL
        '
        Me.chkBL.Checked = True
        Me.chkBL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBL.Location = New System.Drawing.Point(64, 104)
        Me.chkBL.Name = "chkBL"
        Me.chkBL.Size = New System.Drawing.Size(272, 24)
        Me.chkBL.TabIndex = 2
        Me.chkBL.Text = "Generate Business Layer Class Objects"
        '
        'chkDetail
        '
        Me.chkDetail.Checked = True
        Me.chkDetail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDetail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDetail.Location = New System.Drawing.Point(64, 80)
        Me.chkDetail.Name = "chkDetail"
        Me.chkDetail.Size = New System.Drawing.Size(272, 24)
        Me.chkDetail.TabIndex = 1
        Me.chkDetail.Text = "Generate Detail/Data Entry Form"
        '
        'chkmaster
        '
        Me.chkmaster.Checked = True
        Me.chkmaster.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkmaster.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkmaster.Location = New System.Drawing.Point(64, 56)
        Me.chkmaster.Name = "chkmaster"
        Me.chkmaster.Size = New System.Drawing.Size(272, 24)
        Me.chkmaster.TabIndex = 0
        Me.chkmaster.Text = "Generate Master Form (Record List)"
        '
        'grpStep5
        '
        Me.grpStep5.Controls.Add(Me.GroupBox4)
        Me.grpStep5.Location = New System.Drawing.Point(12, 42)
        Me.grpStep5.Name = "grpStep5"
        Me.grpStep5.Size = New System.Drawing.Size(524, 288)
        Me.grpStep5.TabIndex = 18
        Me.grpStep5.TabStop = False
        Me.grpStep5.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdBrowse)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtPath)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(20, 106)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(484, 76)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Project Output:"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.ForeColor = System.Drawing.Color.White
        Me.cmdBrowse.Location = New System.Drawing.Point(400, 32)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(75, 20)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "Browse.."
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Path Name:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPath
        '
        Me.txtPath.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath.Location = New System.Drawing.Point(100, 32)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(292, 21)
        Me.txtPath.TabIndex = 0
        Me.txtPath.Text = ""
        '
        'grpStep6
        '
        Me.grpStep6.Controls.Add(Me.cmdGenerate)
        Me.grpStep6.Controls.Add(Me.lstResults)
        Me.grpStep6.Controls.Add(Me.txtStatus)
        Me.grpStep6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.grpStep6.Location = New System.Drawing.Point(12, 42)
        Me.grpStep6.Name = "grpStep6"
        Me.grpStep6.Size = New System.Drawing.Size(524, 288)
        Me.grpStep6.TabIndex = 19
        Me.grpStep6.TabStop = False
        Me.grpStep6.Visible = False
        '
        'cmdGenerate
        '
        Me.cmdGenerate.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdGenerate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGenerate.ForeColor = System.Drawing.Color.White
        Me.cmdGenerate.Location = New System.Drawing.Point(384, 256)
        Me.cmdGenerate.Name = "cmdGenerate"
        Me.cmdGenerate.Size = New System.Drawing.Size(128, 24)
        Me.cmdGenerate.TabIndex = 10
        Me.cmdGenerate.Text = "Generate Code"
        '
        'lstResults
        '
        Me.lstResults.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstResults.Location = New System.Drawing.Point(8, 24)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(504, 212)
        Me.lstResults.TabIndex = 9
        '
        'txtStatus
        '
        Me.txtStatus.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.Location = New System.Drawing.Point(16, 248)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(360, 32)
        Me.txtStatus.TabIndex = 8
        Me.txtStatus.Text = "-"
        '
        'picDB
        '
        Me.picDB.Image = CType(resources.GetObject("picDB.Image"), System.Drawing.Image)
        Me.picDB.Location = New System.Drawing.Point(8, 16)
        Me.picDB.Name = "picDB"
        Me.picDB.Size = New System.Drawing.Size(90, 20)
        Me.picDB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDB.TabIndex = 20
        Me.picDB.TabStop = False
        '
        'picTables
        '
        Me.picTables.Image = CType(resources.GetObject("picTables.Image"), System.Drawing.Image)
        Me.picTables.Location = New System.Drawing.Point(96, 16)
        Me.picTables.Name = "picTables"
        Me.picTables.Size = New System.Drawing.Size(90, 20)
        Me.picTables.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTables.TabIndex = 21
        Me.picTables.TabStop = False
        '
        'picOptions
        '
        Me.picOptions.Image = CType(resources.GetObject("picOptions.Image"), System.Drawing.Image)
        Me.picOptions.Location = New System.Drawing.Point(272, 16)
        Me.picOptions.Name = "picOptions"
        Me.picOptions.Size = New System.Drawing.Size(90, 20)
        Me.picOptions.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOptions.TabIndex = 22
        Me.picOptions.TabStop = False
        '
        'picOutput
        '
        Me.picOutput.Image = CType(resources.GetObject("picOutput.Image"), System.Drawing.Image)
        Me.picOutput.Location = New System.Drawing.Point(360, 16)
        Me.picOutput.Name = "picOutput"
        Me.picOutput.Size = New System.Drawing.Size(90, 20)
        Me.picOutput.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOutput.TabIndex = 23
        Me.picOutput.TabStop = False
        '
        'picResults
        '
        Me.picResults.Image = CType(resources.GetObject("picResults.Image"), System.Drawing.Image)
        Me.picResults.Location = New System.Drawing.Point(448, 16)
        Me.picResults.Name = "picResults"
        Me.picResults.Size = New System.Drawing.Size(90, 20)
        Me.picResults.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picResults.TabIndex = 24
        Me.picResults.TabStop = False
        '
        'picProj
        '
        Me.picProj.Image = CType(resources.GetObject("picProj.Image"), System.Drawing.Image)
        Me.picProj.Location = New System.Drawing.Point(184, 16)
        Me.picProj.Name = "picProj"
        Me.picProj.Size = New System.Drawing.Size(90, 20)
        Me.picProj.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picProj.TabIndex = 25
        Me.picProj.TabStop = False
        '
        'grpStep4
        '
        Me.grpStep4.Controls.Add(Me.grpASPNET)
        Me.grpStep4.Controls.Add(Me.GroupBox7)
        Me.grpStep4.Controls.Add(Me.grdDBRuntime)
        Me.grpStep4.Controls.Add(Me.grpUIModule)
        Me.grpStep4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.grpStep4.Location = New System.Drawing.Point(12, 42)
        Me.grpStep4.Name = "grpStep4"
        Me.grpStep4.Size = New System.Drawing.Size(524, 288)
        Me.grpStep4.TabIndex = 20
        Me.grpStep4.TabStop = False
        Me.grpStep4.Visible = False
        '
        'grpASPNET
        '
        Me.grpASPNET.Controls.Add(Me.chkWebSeparate)
        Me.grpASPNET.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpASPNET.Location = New System.Drawing.Point(32, 148)
        Me.grpASPNET.Name = "grpASPNET"
        Me.grpASPNET.Size = New System.Drawing.Size(460, 52)
        Me.grpASPNET.TabIndex = 5
        Me.grpASPNET.TabStop = False
        Me.grpASPNET.Text = "ASP.NET Options"
        '
        'chkWebSeparate
        '
        Me.chkWebSeparate.Checked = True
        Me.chkWebSeparate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWebSeparate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWebSeparate.Location = New System.Drawing.Point(36, 20)
        Me.chkWebSeparate.Name = "chkWebSeparate"
        Me.chkWebSeparate.Size = New System.Drawing.Size(388, 16)
        Me.chkWebSeparate.TabIndex = 6
        Me.chkWebSeparate.Text = "Use CODEBEHIND - Create Separate HTML and Code files"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.txtProj)
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(36, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(456, 44)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Project Info"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(36, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 12)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Project Name:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProj
        '
        Me.txtProj.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProj.Location = New System.Drawing.Point(140, 16)
        Me.txtProj.Name = "txtProj"
        Me.txtProj.Size = New System.Drawing.Size(296, 21)
        Me.txtProj.TabIndex = 4
        Me.txtProj.Text = ""
        '
        'grdDBRuntime
        '
        Me.grdDBRuntime.Controls.Add(Me.Label12)
        Me.grdDBRuntime.Controls.Add(Me.txtConnectionString)
        Me.grdDBRuntime.Controls.Add(Me.optHardcode)
        Me.grdDBRuntime.Controls.Add(Me.optConfigFile)
        Me.grdDBRuntime.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDBRuntime.Location = New System.Drawing.Point(36, 68)
        Me.grdDBRuntime.Name = "grdDBRuntime"
        Me.grdDBRuntime.Size = New System.Drawing.Size(456, 76)
        Me.grdDBRuntime.TabIndex = 1
        Me.grdDBRuntime.TabStop = False
        Me.grdDBRuntime.Text = "Runtime DB Connection String"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(124, 12)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Runtime String:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtConnectionString
        '
        Me.txtConnectionString.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConnectionString.Location = New System.Drawing.Point(152, 48)
        Me.txtConnectionString.Name = "txtConnectionString"
        Me.txtConnectionString.Size = New System.Drawing.Size(280, 21)
        Me.txtConnectionString.TabIndex = 13
        Me.txtConnectionString.Text = ""
        '
        'optHardcode
        '
        Me.optHardcode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHardcode.Location = New System.Drawing.Point(268, 20)
        Me.optHardcode.Name = "optHardcode"
        Me.optHardcode.Size = New System.Drawing.Size(176, 24)
        Me.optHardcode.TabIndex = 1
        Me.optHardcode.Text = "Hardcode Conn Strings"
        '
        'optConfigFile
        '
        Me.optConfigFile.Checked = True
        Me.optConfigFile.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optConfigFile.Location = New System.Drawing.Point(40, 20)
        Me.optConfigFile.Name = "optConfigFile"
        Me.optConfigFile.Size = New System.Drawing.Size(224, 24)
        Me.optConfigFile.TabIndex = 0
        Me.optConfigFile.TabStop = True
        Me.optConfigFile.Text = "Separate App/Web Config file"
        '
        'grpUIModule
        '
        Me.grpUIModule.Controls.Add(Me.optCommonHard)
        Me.grpUIModule.Controls.Add(Me.optCommonBas)
        Me.grpUIModule.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpUIModule.Location = New System.Drawing.Point(32, 212)
        Me.grpUIModule.Name = "grpUIModule"
        Me.grpUIModule.Size = New System.Drawing.Size(460, 60)
        Me.grpUIModule.TabIndex = 0
        Me.grpUIModule.TabStop = False
        Me.grpUIModule.Text = "Common User Interface Function"
        '
        'optCommonHard
        '
        Me.optCommonHard.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCommonHard.Location = New System.Drawing.Point(244, 24)
        Me.optCommonHard.Name = "optCommonHard"
        Me.optCommonHard.Size = New System.Drawing.Size(172, 28)
        Me.optCommonHard.TabIndex = 3
        Me.optCommonHard.Text = "Include in each Form"
        '
        'optCommonBas
        '
        Me.optCommonBas.Checked = True
        Me.optCommonBas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCommonBas.Location = New System.Drawing.Point(48, 24)
        Me.optCommonBas.Name = "optCommonBas"
        Me.optCommonBas.Size = New System.Drawing.Size(188, 28)
        Me.optCommonBas.TabIndex = 2
        Me.optCommonBas.TabStop = True
        Me.optCommonBas.Text = "Keep in Separate Module"
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdHelp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.Color.White
        Me.cmdHelp.Location = New System.Drawing.Point(352, 344)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(56, 24)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Text = "&Help"
        '
        'frmCodeGen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(544, 373)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.picResults)
        Me.Controls.Add(Me.picOutput)
        Me.Controls.Add(Me.picOptions)
        Me.Controls.Add(Me.picProj)
        Me.Controls.Add(Me.picTables)
        Me.Controls.Add(Me.picDB)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdFinish)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.grpStep1)
        Me.Controls.Add(Me.grpStep3)
        Me.Controls.Add(Me.grpStep4)
        Me.Controls.Add(Me.grpStep6)
        Me.Controls.Add(Me.grpStep5)
        Me.Controls.Add(Me.grpStep2)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCodeGen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CodeGen.NET Rapid Application Development Tool"
        Me.grpStep1.ResumeLayout(False)
        Me.grpSQL.ResumeLayout(False)
        Me.grpAccess.ResumeLayout(False)
        Me.grpStep2.ResumeLayout(False)
        Me.grpStep3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grpStep5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.grpStep6.ResumeLayout(False)
        Me.grpStep4.ResumeLayout(False)
        Me.grpASPNET.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.grdDBRuntime.ResumeLayout(False)
        Me.grpUIModule.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
