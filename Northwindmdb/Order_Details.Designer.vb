Option Strict Off
Option Explicit On

Partial Class Order_Details
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txtOrderID As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderID As System.Windows.Forms.Label
    Friend WithEvents txtProductID As System.Windows.Forms.TextBox
    Friend WithEvents lblProductID As System.Windows.Forms.Label
    Friend WithEvents txtUnitPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblUnitPrice As System.Windows.Forms.Label
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmdAll = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblOrderID = New System.Windows.Forms.Label
        Me.txtOrderID = New System.Windows.Forms.TextBox
        Me.lblProductID = New System.Windows.Forms.Label
        Me.txtProductID = New System.Windows.Forms.TextBox
        Me.lblUnitPrice = New System.Windows.Forms.Label
        Me.txtUnitPrice = New System.Windows.Forms.TextBox
        Me.lblQuantity = New System.Windows.Forms.Label
        Me.txtQuantity = New System.Windows.Forms.TextBox
        Me.lblDiscount = New System.Windows.Forms.Label
        Me.txtDiscount = New System.Windows.Forms.TextBox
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
        Me.TabPage1.Text = "Order_Details Details"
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
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOrderID, Me.txtOrderID, Me.lblProductID, Me.txtProductID, Me.lblUnitPrice, Me.txtUnitPrice, Me.lblQuantity, Me.txtQuantity, Me.lblDiscount, Me.txtDiscount})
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
        'lblProductID
        '
        Me.lblProductID.Location = New System.Drawing.Point(260, 20)
        Me.lblProductID.Name = "lblProductID"
        Me.lblProductID.Size = New System.Drawing.Size(92, 16)
        Me.lblProductID.TabStop = False
        Me.lblProductID.Text = "ProductID:"
        Me.lblProductID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtProductID
        '
        Me.txtProductID.Location = New System.Drawing.Point(372, 20)
        Me.txtProductID.Name = "txtProductID"
        Me.txtProductID.Size = New System.Drawing.Size(128, 21)
        Me.txtProductID.TabIndex = 1
        Me.txtProductID.Text = ""
        '
        'lblUnitPrice
        '
        Me.lblUnitPrice.Location = New System.Drawing.Point(12, 44)
        Me.lblUnitPrice.Name = "lblUnitPrice"
        Me.lblUnitPrice.Size = New System.Drawing.Size(92, 16)
        Me.lblUnitPrice.TabStop = False
        Me.lblUnitPrice.Text = "UnitPrice:"
        Me.lblUnitPrice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Location = New System.Drawing.Point(112, 44)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Size = New System.Drawing.Size(128, 21)
        Me.txtUnitPrice.TabIndex = 2
        Me.txtUnitPrice.Text = ""
        '
        'lblQuantity
        '
        Me.lblQuantity.Location = New System.Drawing.Point(260, 44)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(92, 16)
        Me.lblQuantity.TabStop = False
        Me.lblQuantity.Text = "Quantity:"
        Me.lblQuantity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(372, 44)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(128, 21)
        Me.txtQuantity.TabIndex = 3
        Me.txtQuantity.Text = ""
        '
        'lblDiscount
        '
        Me.lblDiscount.Location = New System.Drawing.Point(12, 68)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(92, 16)
        Me.lblDiscount.TabStop = False
        Me.lblDiscount.Text = "Discount:"
        Me.lblDiscount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(112, 68)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(128, 21)
        Me.txtDiscount.TabIndex = 4
        Me.txtDiscount.Text = ""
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
        'Order_Details
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdClose
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(576, 413)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.MaximizeBox = False
        Me.Name = "Order_Details"
        Me.Text = "Order_Details"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
