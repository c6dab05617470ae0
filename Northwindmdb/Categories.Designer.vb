Partial Class Categories
  Inherits System.Windows.Forms.Form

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
  Friend WithEvents txtCategoryID As System.Windows.Forms.TextBox
  Friend WithEvents lblCategoryID As System.Windows.Forms.Label
  Friend WithEvents txtCategoryName As System.Windows.Forms.TextBox
  Friend WithEvents lblCategoryName As System.Windows.Forms.Label
  Friend WithEvents txtDescription As System.Windows.Forms.TextBox
  Friend WithEvents lblDescription As System.Windows.Forms.Label
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.TabControl1 = New System.Windows.Forms.TabControl()
    Me.TabPage1 = New System.Windows.Forms.TabPage()
    Me.cmdAll = New System.Windows.Forms.Button()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.lblCategoryID = New System.Windows.Forms.Label()
    Me.txtCategoryID = New System.Windows.Forms.TextBox()
    Me.lblCategoryName = New System.Windows.Forms.Label()
    Me.txtCategoryName = New System.Windows.Forms.TextBox()
    Me.lblDescription = New System.Windows.Forms.Label()
    Me.txtDescription = New System.Windows.Forms.TextBox()
    Me.cmdClose = New System.Windows.Forms.Button()
    Me.cmdDelete = New System.Windows.Forms.Button()
    Me.cmdNew = New System.Windows.Forms.Button()
    Me.cmdSave = New System.Windows.Forms.Button()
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
    Me.TabPage1.Text = "Categories Details"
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
    Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCategoryID, Me.txtCategoryID, Me.lblCategoryName, Me.txtCategoryName, Me.lblDescription, Me.txtDescription})
    Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(532, 312)
    Me.GroupBox1.TabStop = False
    '
    'lblCategoryID
    '
    Me.lblCategoryID.Location = New System.Drawing.Point(12, 20)
    Me.lblCategoryID.Name = "lblCategoryID"
    Me.lblCategoryID.Size = New System.Drawing.Size(92, 16)
    Me.lblCategoryID.TabStop = False
    Me.lblCategoryID.Text = "CategoryID:"
    Me.lblCategoryID.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtCategoryID
    '
    Me.txtCategoryID.Location = New System.Drawing.Point(112, 20)
    Me.txtCategoryID.Name = "txtCategoryID"
    Me.txtCategoryID.Size = New System.Drawing.Size(128, 21)
    Me.txtCategoryID.TabIndex = 0
    Me.txtCategoryID.Text = ""
    '
    'lblCategoryName
    '
    Me.lblCategoryName.Location = New System.Drawing.Point(260, 20)
    Me.lblCategoryName.Name = "lblCategoryName"
    Me.lblCategoryName.Size = New System.Drawing.Size(92, 16)
    Me.lblCategoryName.TabStop = False
    Me.lblCategoryName.Text = "CategoryName:"
    Me.lblCategoryName.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtCategoryName
    '
    Me.txtCategoryName.Location = New System.Drawing.Point(372, 20)
    Me.txtCategoryName.Name = "txtCategoryName"
    Me.txtCategoryName.Size = New System.Drawing.Size(128, 21)
    Me.txtCategoryName.TabIndex = 1
    Me.txtCategoryName.Text = ""
    '
    'lblDescription
    '
    Me.lblDescription.Location = New System.Drawing.Point(12, 44)
    Me.lblDescription.Name = "lblDescription"
    Me.lblDescription.Size = New System.Drawing.Size(92, 16)
    Me.lblDescription.TabStop = False
    Me.lblDescription.Text = "Description:"
    Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtDescription
    '
    Me.txtDescription.Location = New System.Drawing.Point(112, 44)
    Me.txtDescription.Name = "txtDescription"
    Me.txtDescription.Size = New System.Drawing.Size(128, 21)
    Me.txtDescription.TabIndex = 2
    Me.txtDescription.Text = ""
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
    'Categories
    '
    Me.AcceptButton = Me.cmdSave
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.cmdClose
    Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
    Me.ClientSize = New System.Drawing.Size(576, 413)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
    Me.MaximizeBox = False
    Me.Name = "Categories"
    Me.Text = "Categories"
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.GroupBox1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
End Class
