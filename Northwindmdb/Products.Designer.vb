Partial Class Products
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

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
    Friend WithEvents txtProductID As System.Windows.Forms.TextBox
    Friend WithEvents lblProductID As System.Windows.Forms.Label
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents txtSupplierID As System.Windows.Forms.TextBox
    Friend WithEvents lblSupplierID As System.Windows.Forms.Label
    Friend WithEvents txtCategoryID As System.Windows.Forms.TextBox
    Friend WithEvents lblCategoryID As System.Windows.Forms.Label
    Friend WithEvents txtQuantityPerUnit As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantityPerUnit As System.Windows.Forms.Label
    Friend WithEvents txtUnitPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblUnitPrice As System.Windows.Forms.Label
    Friend WithEvents txtUnitsInStock As System.Windows.Forms.TextBox
    Friend WithEvents lblUnitsInStock As System.Windows.Forms.Label
    Friend WithEvents txtUnitsOnOrder As System.Windows.Forms.TextBox
    Friend WithEvents lblUnitsOnOrder As System.Windows.Forms.Label
    Friend WithEvents txtReorderLevel As System.Windows.Forms.TextBox
    Friend WithEvents lblReorderLevel As System.Windows.Forms.Label
    Friend WithEvents chkDiscontinued As System.Windows.Forms.CheckBox
    Friend WithEvents lblDiscontinued As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmdAll = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblProductID = New System.Windows.Forms.Label
        Me.txtProductID = New System.Windows.Forms.TextBox
        Me.lblProductName = New System.Windows.Forms.Label
        Me.txtProductName = New System.Windows.Forms.TextBox
        Me.lblSupplierID = New System.Windows.Forms.Label
        Me.txtSupplierID = New System.Windows.Forms.TextBox
        Me.lblCategoryID = New System.Windows.Forms.Label
        Me.txtCategoryID = New System.Windows.Forms.TextBox
        Me.lblQuantityPerUnit = New System.Windows.Forms.Label
        Me.txtQuantityPerUnit = New System.Windows.Forms.TextBox
        Me.lblUnitPrice = New System.Windows.Forms.Label
        Me.txtUnitPrice = New System.Windows.Forms.TextBox
        Me.lblUnitsInStock = New System.Windows.Forms.Label
        Me.txtUnitsInStock = New System.Windows.Forms.TextBox
        Me.lblUnitsOnOrder = New System.Windows.Forms.Label
        Me.txtUnitsOnOrder = New System.Windows.Forms.TextBox
        Me.lblReorderLevel = New System.Windows.Forms.Label
        Me.txtReorderLevel = New System.Windows.Forms.TextBox
        Me.lblDiscontinued = New System.Windows.Forms.Label
        Me.chkDiscontinued = New System.Windows.Forms.CheckBox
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
        Me.TabPage1.Text = "Products Details"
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
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblProductID, Me.txtProductID, Me.lblProductName, Me.txtProductName, Me.lblSupplierID, Me.txtSupplierID, Me.lblCategoryID, Me.txtCategoryID, Me.lblQuantityPerUnit, Me.txtQuantityPerUnit, Me.lblUnitPrice, Me.txtUnitPrice, Me.lblUnitsInStock, Me.txtUnitsInStock, Me.lblUnitsOnOrder, Me.txtUnitsOnOrder, Me.lblReorderLevel, Me.txtReorderLevel, Me.lblDiscontinued, Me.chkDiscontinued})
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 312)
        Me.GroupBox1.TabStop = False
        '
        'lblProductID
        '
        Me.lblProductID.Location = New System.Drawing.Point(12, 20)
        Me.lblProductID.Name = "lblProductID"
        Me.lblProductID.Size = New System.Drawing.Size(92, 16)
        Me.lblProductID.TabStop = False
        Me.lblProductID.Text = "ProductID:"
        Me.lblProductID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtProductID
        '
        Me.txtProductID.Location = New System.Drawing.Point(112, 20)
        Me.txtProductID.Name = "txtProductID"
        Me.txtProductID.Size = New System.Drawing.Size(128, 21)
        Me.txtProductID.TabIndex = 0
        Me.txtProductID.Text = ""
        '
        'lblProductName
        '
        Me.lblProductName.Location = New System.Drawing.Point(260, 20)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(92, 16)
        Me.lblProductName.TabStop = False
        Me.lblProductName.Text = "ProductName:"
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtProductName
        '
        Me.txtProductName.Location = New System.Drawing.Point(372, 20)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.Size = New System.Drawing.Size(128, 21)
        Me.txtProductName.TabIndex = 1
        Me.txtProductName.Text = ""
        '
        'lblSupplierID
        '
        Me.lblSupplierID.Location = New System.Drawing.Point(12, 44)
        Me.lblSupplierID.Name = "lblSupplierID"
        Me.lblSupplierID.Size = New System.Drawing.Size(92, 16)
        Me.lblSupplierID.TabStop = False
        Me.lblSupplierID.Text = "SupplierID:"
        Me.lblSupplierID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSupplierID
        '
        Me.txtSupplierID.Location = New System.Drawing.Point(112, 44)
        Me.txtSupplierID.Name = "txtSupplierID"
        Me.txtSupplierID.Size = New System.Drawing.Size(128, 21)
        Me.txtSupplierID.TabIndex = 2
        Me.txtSupplierID.Text = ""
        '
        'lblCategoryID
        '
        Me.lblCategoryID.Location = New System.Drawing.Point(260, 44)
        Me.lblCategoryID.Name = "lblCategoryID"
        Me.lblCategoryID.Size = New System.Drawing.Size(92, 16)
        Me.lblCategoryID.TabStop = False
        Me.lblCategoryID.Text = "CategoryID:"
        Me.lblCategoryID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCategoryID
        '
        Me.txtCategoryID.Location = New System.Drawing.Point(372, 44)
        Me.txtCategoryID.Name = "txtCategoryID"
        Me.txtCategoryID.Size = New System.Drawing.Size(128, 21)
        Me.txtCategoryID.TabIndex = 3
        Me.txtCategoryID.Text = ""
        '
        'lblQuantityPerUnit
        '
        Me.lblQuantityPerUnit.Location = New System.Drawing.Point(12, 68)
        Me.lblQuantityPerUnit.Name = "lblQuantityPerUnit"
        Me.lblQuantityPerUnit.Size = New System.Drawing.Size(92, 16)
        Me.lblQuantityPerUnit.TabStop = False
        Me.lblQuantityPerUnit.Text = "QuantityPerUnit:"
        Me.lblQuantityPerUnit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtQuantityPerUnit
        '
        Me.txtQuantityPerUnit.Location = New System.Drawing.Point(112, 68)
        Me.txtQuantityPerUnit.Name = "txtQuantityPerUnit"
        Me.txtQuantityPerUnit.Size = New System.Drawing.Size(128, 21)
        Me.txtQuantityPerUnit.TabIndex = 4
        Me.txtQuantityPerUnit.Text = ""
        '
        'lblUnitPrice
        '
        Me.lblUnitPrice.Location = New System.Drawing.Point(260, 68)
        Me.lblUnitPrice.Name = "lblUnitPrice"
        Me.lblUnitPrice.Size = New System.Drawing.Size(92, 16)
        Me.lblUnitPrice.TabStop = False
        Me.lblUnitPrice.Text = "UnitPrice:"
        Me.lblUnitPrice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Location = New System.Drawing.Point(372, 68)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Size = New System.Drawing.Size(128, 21)
        Me.txtUnitPrice.TabIndex = 5
        Me.txtUnitPrice.Text = ""
        '
        'lblUnitsInStock
        '
        Me.lblUnitsInStock.Location = New System.Drawing.Point(12, 92)
        Me.lblUnitsInStock.Name = "lblUnitsInStock"
        Me.lblUnitsInStock.Size = New System.Drawing.Size(92, 16)
        Me.lblUnitsInStock.TabStop = False
        Me.lblUnitsInStock.Text = "UnitsInStock:"
        Me.lblUnitsInStock.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUnitsInStock
        '
        Me.txtUnitsInStock.Location = New System.Drawing.Point(112, 92)
        Me.txtUnitsInStock.Name = "txtUnitsInStock"
        Me.txtUnitsInStock.Size = New System.Drawing.Size(128, 21)
        Me.txtUnitsInStock.TabIndex = 6
        Me.txtUnitsInStock.Text = ""
        '
        'lblUnitsOnOrder
        '
        Me.lblUnitsOnOrder.Location = New System.Drawing.Point(260, 92)
        Me.lblUnitsOnOrder.Name = "lblUnitsOnOrder"
        Me.lblUnitsOnOrder.Size = New System.Drawing.Size(92, 16)
        Me.lblUnitsOnOrder.TabStop = False
        Me.lblUnitsOnOrder.Text = "UnitsOnOrder:"
        Me.lblUnitsOnOrder.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUnitsOnOrder
        '
        Me.txtUnitsOnOrder.Location = New System.Drawing.Point(372, 92)
        Me.txtUnitsOnOrder.Name = "txtUnitsOnOrder"
        Me.txtUnitsOnOrder.Size = New System.Drawing.Size(128, 21)
        Me.txtUnitsOnOrder.TabIndex = 7
        Me.txtUnitsOnOrder.Text = ""
        '
        'lblReorderLevel
        '
        Me.lblReorderLevel.Location = New System.Drawing.Point(12, 116)
        Me.lblReorderLevel.Name = "lblReorderLevel"
        Me.lblReorderLevel.Size = New System.Drawing.Size(92, 16)
        Me.lblReorderLevel.TabStop = False
        Me.lblReorderLevel.Text = "ReorderLevel:"
        Me.lblReorderLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtReorderLevel
        '
        Me.txtReorderLevel.Location = New System.Drawing.Point(112, 116)
        Me.txtReorderLevel.Name = "txtReorderLevel"
        Me.txtReorderLevel.Size = New System.Drawing.Size(128, 21)
        Me.txtReorderLevel.TabIndex = 8
        Me.txtReorderLevel.Text = ""
        '
        'lblDiscontinued
        '
        Me.lblDiscontinued.Location = New System.Drawing.Point(260, 116)
        Me.lblDiscontinued.Name = "lblDiscontinued"
        Me.lblDiscontinued.Size = New System.Drawing.Size(92, 16)
        Me.lblDiscontinued.TabStop = False
        Me.lblDiscontinued.Text = "Discontinued:"
        Me.lblDiscontinued.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkDiscontinued
        '
        Me.chkDiscontinued.Location = New System.Drawing.Point(372, 116)
        Me.chkDiscontinued.Name = "txtDiscontinued"
        Me.chkDiscontinued.Size = New System.Drawing.Size(132, 16)
        Me.chkDiscontinued.TabIndex = 9
        Me.chkDiscontinued.Text = "Discontinued"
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
        'Products
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdClose
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(576, 413)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.MaximizeBox = False
        Me.Name = "Products"
        Me.Text = "Products"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
