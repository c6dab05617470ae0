Partial Class Employees
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txtEmployeeID As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitleOfCourtesy As System.Windows.Forms.TextBox
    Friend WithEvents lblTitleOfCourtesy As System.Windows.Forms.Label
    Friend WithEvents txtBirthDate As System.Windows.Forms.TextBox
    Friend WithEvents lblBirthDate As System.Windows.Forms.Label
    Friend WithEvents txtHireDate As System.Windows.Forms.TextBox
    Friend WithEvents lblHireDate As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtRegion As System.Windows.Forms.TextBox
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblHomePhone As System.Windows.Forms.Label
    Friend WithEvents txtExtension As System.Windows.Forms.TextBox
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtReportsTo As System.Windows.Forms.TextBox
    Friend WithEvents lblReportsTo As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmdAll = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.txtEmployeeID = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitleOfCourtesy = New System.Windows.Forms.Label
        Me.txtTitleOfCourtesy = New System.Windows.Forms.TextBox
        Me.lblBirthDate = New System.Windows.Forms.Label
        Me.txtBirthDate = New System.Windows.Forms.TextBox
        Me.lblHireDate = New System.Windows.Forms.Label
        Me.txtHireDate = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblRegion = New System.Windows.Forms.Label
        Me.txtRegion = New System.Windows.Forms.TextBox
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.txtPostalCode = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.lblHomePhone = New System.Windows.Forms.Label
        Me.txtHomePhone = New System.Windows.Forms.TextBox
        Me.lblExtension = New System.Windows.Forms.Label
        Me.txtExtension = New System.Windows.Forms.TextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.lblReportsTo = New System.Windows.Forms.Label
        Me.txtReportsTo = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(560, 400)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdAll, Me.GroupBox1, Me.cmdClose, Me.cmdDelete, Me.cmdNew, Me.cmdSave})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(552, 374)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Employees Details"
        '
        'cmdAll
        '
        Me.cmdAll.Location = New System.Drawing.Point(316, 8)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(56, 24)
        Me.cmdAll.TabIndex = 10
        Me.cmdAll.Text = "&List"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblEmployeeID, Me.txtEmployeeID, Me.lblLastName, Me.txtLastName, Me.lblFirstName, Me.txtFirstName, Me.lblTitle, Me.txtTitle, Me.lblTitleOfCourtesy, Me.txtTitleOfCourtesy, Me.lblBirthDate, Me.txtBirthDate, Me.lblHireDate, Me.txtHireDate, Me.lblAddress, Me.txtAddress, Me.lblCity, Me.txtCity, Me.lblRegion, Me.txtRegion, Me.lblPostalCode, Me.txtPostalCode, Me.lblCountry, Me.txtCountry, Me.lblHomePhone, Me.txtHomePhone, Me.lblExtension, Me.txtExtension, Me.lblNotes, Me.txtNotes, Me.lblReportsTo, Me.txtReportsTo})
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 312)
        Me.GroupBox1.TabStop = False
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.Location = New System.Drawing.Point(12, 20)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(92, 16)
        Me.lblEmployeeID.TabStop = False
        Me.lblEmployeeID.Text = "EmployeeID:"
        Me.lblEmployeeID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEmployeeID
        '
        Me.txtEmployeeID.Location = New System.Drawing.Point(112, 20)
        Me.txtEmployeeID.Name = "txtEmployeeID"
        Me.txtEmployeeID.Size = New System.Drawing.Size(128, 21)
        Me.txtEmployeeID.TabIndex = 0
        Me.txtEmployeeID.Text = ""
        '
        'lblLastName
        '
        Me.lblLastName.Location = New System.Drawing.Point(260, 20)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(92, 16)
        Me.lblLastName.TabStop = False
        Me.lblLastName.Text = "LastName:"
        Me.lblLastName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(372, 20)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(128, 21)
        Me.txtLastName.TabIndex = 1
        Me.txtLastName.Text = ""
        '
        'lblFirstName
        '
        Me.lblFirstName.Location = New System.Drawing.Point(12, 44)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(92, 16)
        Me.lblFirstName.TabStop = False
        Me.lblFirstName.Text = "FirstName:"
        Me.lblFirstName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(112, 44)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(128, 21)
        Me.txtFirstName.TabIndex = 2
        Me.txtFirstName.Text = ""
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(260, 44)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(92, 16)
        Me.lblTitle.TabStop = False
        Me.lblTitle.Text = "Title:"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(372, 44)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(128, 21)
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.Text = ""
        '
        'lblTitleOfCourtesy
        '
        Me.lblTitleOfCourtesy.Location = New System.Drawing.Point(12, 68)
        Me.lblTitleOfCourtesy.Name = "lblTitleOfCourtesy"
        Me.lblTitleOfCourtesy.Size = New System.Drawing.Size(92, 16)
        Me.lblTitleOfCourtesy.TabStop = False
        Me.lblTitleOfCourtesy.Text = "TitleOfCourtesy:"
        Me.lblTitleOfCourtesy.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTitleOfCourtesy
        '
        Me.txtTitleOfCourtesy.Location = New System.Drawing.Point(112, 68)
        Me.txtTitleOfCourtesy.Name = "txtTitleOfCourtesy"
        Me.txtTitleOfCourtesy.Size = New System.Drawing.Size(128, 21)
        Me.txtTitleOfCourtesy.TabIndex = 4
        Me.txtTitleOfCourtesy.Text = ""
        '
        'lblBirthDate
        '
        Me.lblBirthDate.Location = New System.Drawing.Point(260, 68)
        Me.lblBirthDate.Name = "lblBirthDate"
        Me.lblBirthDate.Size = New System.Drawing.Size(92, 16)
        Me.lblBirthDate.TabStop = False
        Me.lblBirthDate.Text = "BirthDate:"
        Me.lblBirthDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtBirthDate
        '
        Me.txtBirthDate.Location = New System.Drawing.Point(372, 68)
        Me.txtBirthDate.Name = "txtBirthDate"
        Me.txtBirthDate.Size = New System.Drawing.Size(128, 21)
        Me.txtBirthDate.TabIndex = 5
        Me.txtBirthDate.Text = ""
        '
        'lblHireDate
        '
        Me.lblHireDate.Location = New System.Drawing.Point(12, 92)
        Me.lblHireDate.Name = "lblHireDate"
        Me.lblHireDate.Size = New System.Drawing.Size(92, 16)
        Me.lblHireDate.TabStop = False
        Me.lblHireDate.Text = "HireDate:"
        Me.lblHireDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtHireDate
        '
        Me.txtHireDate.Location = New System.Drawing.Point(112, 92)
        Me.txtHireDate.Name = "txtHireDate"
        Me.txtHireDate.Size = New System.Drawing.Size(128, 21)
        Me.txtHireDate.TabIndex = 6
        Me.txtHireDate.Text = ""
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(260, 92)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(92, 16)
        Me.lblAddress.TabStop = False
        Me.lblAddress.Text = "Address:"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(372, 92)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(128, 21)
        Me.txtAddress.TabIndex = 7
        Me.txtAddress.Text = ""
        '
        'lblCity
        '
        Me.lblCity.Location = New System.Drawing.Point(12, 116)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(92, 16)
        Me.lblCity.TabStop = False
        Me.lblCity.Text = "City:"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(112, 116)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(128, 21)
        Me.txtCity.TabIndex = 8
        Me.txtCity.Text = ""
        '
        'lblRegion
        '
        Me.lblRegion.Location = New System.Drawing.Point(260, 116)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(92, 16)
        Me.lblRegion.TabStop = False
        Me.lblRegion.Text = "Region:"
        Me.lblRegion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtRegion
        '
        Me.txtRegion.Location = New System.Drawing.Point(372, 116)
        Me.txtRegion.Name = "txtRegion"
        Me.txtRegion.Size = New System.Drawing.Size(128, 21)
        Me.txtRegion.TabIndex = 9
        Me.txtRegion.Text = ""
        '
        'lblPostalCode
        '
        Me.lblPostalCode.Location = New System.Drawing.Point(12, 140)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(92, 16)
        Me.lblPostalCode.TabStop = False
        Me.lblPostalCode.Text = "PostalCode:"
        Me.lblPostalCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(112, 140)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(128, 21)
        Me.txtPostalCode.TabIndex = 10
        Me.txtPostalCode.Text = ""
        '
        'lblCountry
        '
        Me.lblCountry.Location = New System.Drawing.Point(260, 140)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(92, 16)
        Me.lblCountry.TabStop = False
        Me.lblCountry.Text = "Country:"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(372, 140)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(128, 21)
        Me.txtCountry.TabIndex = 11
        Me.txtCountry.Text = ""
        '
        'lblHomePhone
        '
        Me.lblHomePhone.Location = New System.Drawing.Point(12, 164)
        Me.lblHomePhone.Name = "lblHomePhone"
        Me.lblHomePhone.Size = New System.Drawing.Size(92, 16)
        Me.lblHomePhone.TabStop = False
        Me.lblHomePhone.Text = "HomePhone:"
        Me.lblHomePhone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtHomePhone
        '
        Me.txtHomePhone.Location = New System.Drawing.Point(112, 164)
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.Size = New System.Drawing.Size(128, 21)
        Me.txtHomePhone.TabIndex = 12
        Me.txtHomePhone.Text = ""
        '
        'lblExtension
        '
        Me.lblExtension.Location = New System.Drawing.Point(260, 164)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(92, 16)
        Me.lblExtension.TabStop = False
        Me.lblExtension.Text = "Extension:"
        Me.lblExtension.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtExtension
        '
        Me.txtExtension.Location = New System.Drawing.Point(372, 164)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(128, 21)
        Me.txtExtension.TabIndex = 13
        Me.txtExtension.Text = ""
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(260, 188)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(92, 16)
        Me.lblNotes.TabStop = False
        Me.lblNotes.Text = "Notes:"
        Me.lblNotes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(372, 188)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(128, 21)
        Me.txtNotes.TabIndex = 15
        Me.txtNotes.Text = ""
        '
        'lblReportsTo
        '
        Me.lblReportsTo.Location = New System.Drawing.Point(12, 212)
        Me.lblReportsTo.Name = "lblReportsTo"
        Me.lblReportsTo.Size = New System.Drawing.Size(92, 16)
        Me.lblReportsTo.TabStop = False
        Me.lblReportsTo.Text = "ReportsTo:"
        Me.lblReportsTo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtReportsTo
        '
        Me.txtReportsTo.Location = New System.Drawing.Point(112, 212)
        Me.txtReportsTo.Name = "txtReportsTo"
        Me.txtReportsTo.Size = New System.Drawing.Size(128, 21)
        Me.txtReportsTo.TabIndex = 16
        Me.txtReportsTo.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(496, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(56, 24)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(436, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(56, 24)
        Me.cmdDelete.TabIndex = 6
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(376, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(56, 24)
        Me.cmdNew.TabIndex = 5
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(256, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(56, 24)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "&Save"
        '
        'Employees
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdClose
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(576, 413)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.MaximizeBox = False
        Me.Name = "Employees"
        Me.Text = "Employees"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
