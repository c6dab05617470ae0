Partial Class Orders
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmdAll = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblOrderID = New System.Windows.Forms.Label
        Me.txtOrderID = New System.Windows.Forms.TextBox
        Me.lblCustomerID = New System.Windows.Forms.Label
        Me.txtCustomerID = New System.Windows.Forms.TextBox
        Me.lblEmployeeID = New System.Windows.Forms.Label
        Me.txtEmployeeID = New System.Windows.Forms.TextBox
        Me.lblOrderDate = New System.Windows.Forms.Label
        Me.txtOrderDate = New System.Windows.Forms.TextBox
        Me.lblRequiredDate = New System.Windows.Forms.Label
        Me.txtRequiredDate = New System.Windows.Forms.TextBox
        Me.lblShippedDate = New System.Windows.Forms.Label
        Me.txtShippedDate = New System.Windows.Forms.TextBox
        Me.lblShipVia = New System.Windows.Forms.Label
        Me.txtShipVia = New System.Windows.Forms.TextBox
        Me.lblFreight = New System.Windows.Forms.Label
        Me.txtFreight = New System.Windows.Forms.TextBox
        Me.lblShipName = New System.Windows.Forms.Label
        Me.txtShipName = New System.Windows.Forms.TextBox
        Me.lblShipAddress = New System.Windows.Forms.Label
        Me.txtShipAddress = New System.Windows.Forms.TextBox
        Me.lblShipCity = New System.Windows.Forms.Label
        Me.txtShipCity = New System.Windows.Forms.TextBox
        Me.lblShipRegion = New System.Windows.Forms.Label
        Me.txtShipRegion = New System.Windows.Forms.TextBox
        Me.lblShipPostalCode = New System.Windows.Forms.Label
        Me.txtShipPostalCode = New System.Windows.Forms.TextBox
        Me.lblShipCountry = New System.Windows.Forms.Label
        Me.txtShipCountry = New System.Windows.Forms.TextBox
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
        Me.TabPage1.Text = "Orders Details"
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
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOrderID, Me.txtOrderID, Me.lblCustomerID, Me.txtCustomerID, Me.lblEmployeeID, Me.txtEmployeeID, Me.lblOrderDate, Me.txtOrderDate, Me.lblRequiredDate, Me.txtRequiredDate, Me.lblShippedDate, Me.txtShippedDate, Me.lblShipVia, Me.txtShipVia, Me.lblFreight, Me.txtFreight, Me.lblShipName, Me.txtShipName, Me.lblShipAddress, Me.txtShipAddress, Me.lblShipCity, Me.txtShipCity, Me.lblShipRegion, Me.txtShipRegion, Me.lblShipPostalCode, Me.txtShipPostalCode, Me.lblShipCountry, Me.txtShipCountry})
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 312)
        Me.GroupBox1.TabStop = False
        '
        'lblOrderID
        '
        Me.lblOrderID.Location = New System.Drawing.Point(12, 20)
        Me.lblOrderID.Name = "lblOrderID"
        Me.lblOrderID.Size = New System.Drawing.Size(92, 16)
        Me.lblOrderID.TabStop = False
        Me.lblOrderID.Text = "OrderID:"
        Me.lblOrderID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtOrderID
        '
        Me.txtOrderID.Location = New System.Drawing.Point(112, 20)
        Me.txtOrderID.Name = "txtOrderID"
        Me.txtOrderID.Size = New System.Drawing.Size(128, 21)
        Me.txtOrderID.TabIndex = 0
        Me.txtOrderID.Text = ""
        '
        'lblCustomerID
        '
        Me.lblCustomerID.Location = New System.Drawing.Point(260, 20)
        Me.lblCustomerID.Name = "lblCustomerID"
        Me.lblCustomerID.Size = New System.Drawing.Size(92, 16)
        Me.lblCustomerID.TabStop = False
        Me.lblCustomerID.Text = "CustomerID:"
        Me.lblCustomerID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCustomerID
        '
        Me.txtCustomerID.Location = New System.Drawing.Point(372, 20)
        Me.txtCustomerID.Name = "txtCustomerID"
        Me.txtCustomerID.Size = New System.Drawing.Size(128, 21)
        Me.txtCustomerID.TabIndex = 1
        Me.txtCustomerID.Text = ""
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.Location = New System.Drawing.Point(12, 44)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(92, 16)
        Me.lblEmployeeID.TabStop = False
        Me.lblEmployeeID.Text = "EmployeeID:"
        Me.lblEmployeeID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEmployeeID
        '
        Me.txtEmployeeID.Location = New System.Drawing.Point(112, 44)
        Me.txtEmployeeID.Name = "txtEmployeeID"
        Me.txtEmployeeID.Size = New System.Drawing.Size(128, 21)
        Me.txtEmployeeID.TabIndex = 2
        Me.txtEmployeeID.Text = ""
        '
        'lblOrderDate
        '
        Me.lblOrderDate.Location = New System.Drawing.Point(260, 44)
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Size = New System.Drawing.Size(92, 16)
        Me.lblOrderDate.TabStop = False
        Me.lblOrderDate.Text = "OrderDate:"
        Me.lblOrderDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtOrderDate
        '
        Me.txtOrderDate.Location = New System.Drawing.Point(372, 44)
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.Size = New System.Drawing.Size(128, 21)
        Me.txtOrderDate.TabIndex = 3
        Me.txtOrderDate.Text = ""
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.Location = New System.Drawing.Point(12, 68)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(92, 16)
        Me.lblRequiredDate.TabStop = False
        Me.lblRequiredDate.Text = "RequiredDate:"
        Me.lblRequiredDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtRequiredDate
        '
        Me.txtRequiredDate.Location = New System.Drawing.Point(112, 68)
        Me.txtRequiredDate.Name = "txtRequiredDate"
        Me.txtRequiredDate.Size = New System.Drawing.Size(128, 21)
        Me.txtRequiredDate.TabIndex = 4
        Me.txtRequiredDate.Text = ""
        '
        'lblShippedDate
        '
        Me.lblShippedDate.Location = New System.Drawing.Point(260, 68)
        Me.lblShippedDate.Name = "lblShippedDate"
        Me.lblShippedDate.Size = New System.Drawing.Size(92, 16)
        Me.lblShippedDate.TabStop = False
        Me.lblShippedDate.Text = "ShippedDate:"
        Me.lblShippedDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShippedDate
        '
        Me.txtShippedDate.Location = New System.Drawing.Point(372, 68)
        Me.txtShippedDate.Name = "txtShippedDate"
        Me.txtShippedDate.Size = New System.Drawing.Size(128, 21)
        Me.txtShippedDate.TabIndex = 5
        Me.txtShippedDate.Text = ""
        '
        'lblShipVia
        '
        Me.lblShipVia.Location = New System.Drawing.Point(12, 92)
        Me.lblShipVia.Name = "lblShipVia"
        Me.lblShipVia.Size = New System.Drawing.Size(92, 16)
        Me.lblShipVia.TabStop = False
        Me.lblShipVia.Text = "ShipVia:"
        Me.lblShipVia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShipVia
        '
        Me.txtShipVia.Location = New System.Drawing.Point(112, 92)
        Me.txtShipVia.Name = "txtShipVia"
        Me.txtShipVia.Size = New System.Drawing.Size(128, 21)
        Me.txtShipVia.TabIndex = 6
        Me.txtShipVia.Text = ""
        '
        'lblFreight
        '
        Me.lblFreight.Location = New System.Drawing.Point(260, 92)
        Me.lblFreight.Name = "lblFreight"
        Me.lblFreight.Size = New System.Drawing.Size(92, 16)
        Me.lblFreight.TabStop = False
        Me.lblFreight.Text = "Freight:"
        Me.lblFreight.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFreight
        '
        Me.txtFreight.Location = New System.Drawing.Point(372, 92)
        Me.txtFreight.Name = "txtFreight"
        Me.txtFreight.Size = New System.Drawing.Size(128, 21)
        Me.txtFreight.TabIndex = 7
        Me.txtFreight.Text = ""
        '
        'lblShipName
        '
        Me.lblShipName.Location = New System.Drawing.Point(12, 116)
        Me.lblShipName.Name = "lblShipName"
        Me.lblShipName.Size = New System.Drawing.Size(92, 16)
        Me.lblShipName.TabStop = False
        Me.lblShipName.Text = "ShipName:"
        Me.lblShipName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShipName
        '
        Me.txtShipName.Location = New System.Drawing.Point(112, 116)
        Me.txtShipName.Name = "txtShipName"
        Me.txtShipName.Size = New System.Drawing.Size(128, 21)
        Me.txtShipName.TabIndex = 8
        Me.txtShipName.Text = ""
        '
        'lblShipAddress
        '
        Me.lblShipAddress.Location = New System.Drawing.Point(260, 116)
        Me.lblShipAddress.Name = "lblShipAddress"
        Me.lblShipAddress.Size = New System.Drawing.Size(92, 16)
        Me.lblShipAddress.TabStop = False
        Me.lblShipAddress.Text = "ShipAddress:"
        Me.lblShipAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShipAddress
        '
        Me.txtShipAddress.Location = New System.Drawing.Point(372, 116)
        Me.txtShipAddress.Name = "txtShipAddress"
        Me.txtShipAddress.Size = New System.Drawing.Size(128, 21)
        Me.txtShipAddress.TabIndex = 9
        Me.txtShipAddress.Text = ""
        '
        'lblShipCity
        '
        Me.lblShipCity.Location = New System.Drawing.Point(12, 140)
        Me.lblShipCity.Name = "lblShipCity"
        Me.lblShipCity.Size = New System.Drawing.Size(92, 16)
        Me.lblShipCity.TabStop = False
        Me.lblShipCity.Text = "ShipCity:"
        Me.lblShipCity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShipCity
        '
        Me.txtShipCity.Location = New System.Drawing.Point(112, 140)
        Me.txtShipCity.Name = "txtShipCity"
        Me.txtShipCity.Size = New System.Drawing.Size(128, 21)
        Me.txtShipCity.TabIndex = 10
        Me.txtShipCity.Text = ""
        '
        'lblShipRegion
        '
        Me.lblShipRegion.Location = New System.Drawing.Point(260, 140)
        Me.lblShipRegion.Name = "lblShipRegion"
        Me.lblShipRegion.Size = New System.Drawing.Size(92, 16)
        Me.lblShipRegion.TabStop = False
        Me.lblShipRegion.Text = "ShipRegion:"
        Me.lblShipRegion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShipRegion
        '
        Me.txtShipRegion.Location = New System.Drawing.Point(372, 140)
        Me.txtShipRegion.Name = "txtShipRegion"
        Me.txtShipRegion.Size = New System.Drawing.Size(128, 21)
        Me.txtShipRegion.TabIndex = 11
        Me.txtShipRegion.Text = ""
        '
        'lblShipPostalCode
        '
        Me.lblShipPostalCode.Location = New System.Drawing.Point(12, 164)
        Me.lblShipPostalCode.Name = "lblShipPostalCode"
        Me.lblShipPostalCode.Size = New System.Drawing.Size(92, 16)
        Me.lblShipPostalCode.TabStop = False
        Me.lblShipPostalCode.Text = "ShipPostalCode:"
        Me.lblShipPostalCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShipPostalCode
        '
        Me.txtShipPostalCode.Location = New System.Drawing.Point(112, 164)
        Me.txtShipPostalCode.Name = "txtShipPostalCode"
        Me.txtShipPostalCode.Size = New System.Drawing.Size(128, 21)
        Me.txtShipPostalCode.TabIndex = 12
        Me.txtShipPostalCode.Text = ""
        '
        'lblShipCountry
        '
        Me.lblShipCountry.Location = New System.Drawing.Point(260, 164)
        Me.lblShipCountry.Name = "lblShipCountry"
        Me.lblShipCountry.Size = New System.Drawing.Size(92, 16)
        Me.lblShipCountry.TabStop = False
        Me.lblShipCountry.Text = "ShipCountry:"
        Me.lblShipCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtShipCountry
        '
        Me.txtShipCountry.Location = New System.Drawing.Point(372, 164)
        Me.txtShipCountry.Name = "txtShipCountry"
        Me.txtShipCountry.Size = New System.Drawing.Size(128, 21)
        Me.txtShipCountry.TabIndex = 13
        Me.txtShipCountry.Text = ""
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
        'Orders
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdClose
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(576, 413)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.MaximizeBox = False
        Me.Name = "Orders"
        Me.Text = "Orders"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents txtShipVia As System.Windows.Forms.TextBox
    Friend WithEvents lblShippedDate As System.Windows.Forms.Label
    Friend WithEvents lblCustomerID As System.Windows.Forms.Label
    Friend WithEvents lblShipCountry As System.Windows.Forms.Label
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txtShipCountry As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblShipPostalCode As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents txtShipPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents txtShippedDate As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomerID As System.Windows.Forms.TextBox
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents lblShipRegion As System.Windows.Forms.Label
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents txtShipRegion As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblShipCity As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtShipCity As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lblShipAddress As System.Windows.Forms.Label
    Friend WithEvents txtShipAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtOrderID As System.Windows.Forms.TextBox
    Friend WithEvents lblShipName As System.Windows.Forms.Label
    Friend WithEvents lblOrderID As System.Windows.Forms.Label
    Friend WithEvents txtShipName As System.Windows.Forms.TextBox
    Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Friend WithEvents lblFreight As System.Windows.Forms.Label
    Friend WithEvents txtFreight As System.Windows.Forms.TextBox
    Friend WithEvents lblShipVia As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeID As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Friend WithEvents txtOrderDate As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderDate As System.Windows.Forms.Label
    Friend WithEvents txtRequiredDate As System.Windows.Forms.TextBox
End Class
