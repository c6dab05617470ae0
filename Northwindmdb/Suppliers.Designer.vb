Partial Public Class Suppliers

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txtSupplierID As System.Windows.Forms.TextBox
    Friend WithEvents lblSupplierID As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtContactName As System.Windows.Forms.TextBox
    Friend WithEvents lblContactName As System.Windows.Forms.Label
    Friend WithEvents txtContactTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblContactTitle As System.Windows.Forms.Label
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
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtHomePage As System.Windows.Forms.TextBox
    Friend WithEvents lblHomePage As System.Windows.Forms.Label

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmdAll = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSupplierID = New System.Windows.Forms.Label
        Me.txtSupplierID = New System.Windows.Forms.TextBox
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.lblContactName = New System.Windows.Forms.Label
        Me.txtContactName = New System.Windows.Forms.TextBox
        Me.lblContactTitle = New System.Windows.Forms.Label
        Me.txtContactTitle = New System.Windows.Forms.TextBox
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
        Me.lblPhone = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblHomePage = New System.Windows.Forms.Label
        Me.txtHomePage = New System.Windows.Forms.TextBox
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
        Me.TabPage1.Text = "Suppliers Details"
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
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSupplierID, Me.txtSupplierID, Me.lblCompanyName, Me.txtCompanyName, Me.lblContactName, Me.txtContactName, Me.lblContactTitle, Me.txtContactTitle, Me.lblAddress, Me.txtAddress, Me.lblCity, Me.txtCity, Me.lblRegion, Me.txtRegion, Me.lblPostalCode, Me.txtPostalCode, Me.lblCountry, Me.txtCountry, Me.lblPhone, Me.txtPhone, Me.lblFax, Me.txtFax, Me.lblHomePage, Me.txtHomePage})
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 312)
        Me.GroupBox1.TabStop = False
        '
        'lblSupplierID
        '
        Me.lblSupplierID.Location = New System.Drawing.Point(12, 20)
        Me.lblSupplierID.Name = "lblSupplierID"
        Me.lblSupplierID.Size = New System.Drawing.Size(92, 16)
        Me.lblSupplierID.TabStop = False
        Me.lblSupplierID.Text = "SupplierID:"
        Me.lblSupplierID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSupplierID
        '
        Me.txtSupplierID.Location = New System.Drawing.Point(112, 20)
        Me.txtSupplierID.Name = "txtSupplierID"
        Me.txtSupplierID.Size = New System.Drawing.Size(128, 21)
        Me.txtSupplierID.TabIndex = 0
        Me.txtSupplierID.Text = ""
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(260, 20)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(92, 16)
        Me.lblCompanyName.TabStop = False
        Me.lblCompanyName.Text = "CompanyName:"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(372, 20)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(128, 21)
        Me.txtCompanyName.TabIndex = 1
        Me.txtCompanyName.Text = ""
        '
        'lblContactName
        '
        Me.lblContactName.Location = New System.Drawing.Point(12, 44)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Size = New System.Drawing.Size(92, 16)
        Me.lblContactName.TabStop = False
        Me.lblContactName.Text = "ContactName:"
        Me.lblContactName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(112, 44)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(128, 21)
        Me.txtContactName.TabIndex = 2
        Me.txtContactName.Text = ""
        '
        'lblContactTitle
        '
        Me.lblContactTitle.Location = New System.Drawing.Point(260, 44)
        Me.lblContactTitle.Name = "lblContactTitle"
        Me.lblContactTitle.Size = New System.Drawing.Size(92, 16)
        Me.lblContactTitle.TabStop = False
        Me.lblContactTitle.Text = "ContactTitle:"
        Me.lblContactTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtContactTitle
        '
        Me.txtContactTitle.Location = New System.Drawing.Point(372, 44)
        Me.txtContactTitle.Name = "txtContactTitle"
        Me.txtContactTitle.Size = New System.Drawing.Size(128, 21)
        Me.txtContactTitle.TabIndex = 3
        Me.txtContactTitle.Text = ""
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(12, 68)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(92, 16)
        Me.lblAddress.TabStop = False
        Me.lblAddress.Text = "Address:"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(112, 68)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(128, 21)
        Me.txtAddress.TabIndex = 4
        Me.txtAddress.Text = ""
        '
        'lblCity
        '
        Me.lblCity.Location = New System.Drawing.Point(260, 68)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(92, 16)
        Me.lblCity.TabStop = False
        Me.lblCity.Text = "City:"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(372, 68)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(128, 21)
        Me.txtCity.TabIndex = 5
        Me.txtCity.Text = ""
        '
        'lblRegion
        '
        Me.lblRegion.Location = New System.Drawing.Point(12, 92)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(92, 16)
        Me.lblRegion.TabStop = False
        Me.lblRegion.Text = "Region:"
        Me.lblRegion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtRegion
        '
        Me.txtRegion.Location = New System.Drawing.Point(112, 92)
        Me.txtRegion.Name = "txtRegion"
        Me.txtRegion.Size = New System.Drawing.Size(128, 21)
        Me.txtRegion.TabIndex = 6
        Me.txtRegion.Text = ""
        '
        'lblPostalCode
        '
        Me.lblPostalCode.Location = New System.Drawing.Point(260, 92)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(92, 16)
        Me.lblPostalCode.TabStop = False
        Me.lblPostalCode.Text = "PostalCode:"
        Me.lblPostalCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(372, 92)
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(128, 21)
        Me.txtPostalCode.TabIndex = 7
        Me.txtPostalCode.Text = ""
        '
        'lblCountry
        '
        Me.lblCountry.Location = New System.Drawing.Point(12, 116)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(92, 16)
        Me.lblCountry.TabStop = False
        Me.lblCountry.Text = "Country:"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(112, 116)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(128, 21)
        Me.txtCountry.TabIndex = 8
        Me.txtCountry.Text = ""
        '
        'lblPhone
        '
        Me.lblPhone.Location = New System.Drawing.Point(260, 116)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(92, 16)
        Me.lblPhone.TabStop = False
        Me.lblPhone.Text = "Phone:"
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(372, 116)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(128, 21)
        Me.txtPhone.TabIndex = 9
        Me.txtPhone.Text = ""
        '
        'lblFax
        '
        Me.lblFax.Location = New System.Drawing.Point(12, 140)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(92, 16)
        Me.lblFax.TabStop = False
        Me.lblFax.Text = "Fax:"
        Me.lblFax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(112, 140)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(128, 21)
        Me.txtFax.TabIndex = 10
        Me.txtFax.Text = ""
        '
        'lblHomePage
        '
        Me.lblHomePage.Location = New System.Drawing.Point(260, 140)
        Me.lblHomePage.Name = "lblHomePage"
        Me.lblHomePage.Size = New System.Drawing.Size(92, 16)
        Me.lblHomePage.TabStop = False
        Me.lblHomePage.Text = "HomePage:"
        Me.lblHomePage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtHomePage
        '
        Me.txtHomePage.Location = New System.Drawing.Point(372, 140)
        Me.txtHomePage.Name = "txtHomePage"
        Me.txtHomePage.Size = New System.Drawing.Size(128, 21)
        Me.txtHomePage.TabIndex = 11
        Me.txtHomePage.Text = ""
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
        'Suppliers
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdClose
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(576, 413)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.MaximizeBox = False
        Me.Name = "Suppliers"
        Me.Text = "Suppliers"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
