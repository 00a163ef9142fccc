<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCategoryStoreMapping
    Inherits frmCommon

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCategoryStoreMapping))
        Me.lblSourceTree = New System.Windows.Forms.Label()
        Me.lblDBDisplayOrder = New System.Windows.Forms.Label()
        Me.lblNode = New System.Windows.Forms.Label()
        Me.lblPID = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkLoadExistingAssignments = New System.Windows.Forms.CheckBox()
        Me.tvStores = New TreeViewMS.TreeViewMS()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tvcat1 = New TreeViewMS.TreeViewMS()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSourceTree
        '
        Me.lblSourceTree.AutoSize = True
        Me.lblSourceTree.Location = New System.Drawing.Point(678, 13)
        Me.lblSourceTree.Name = "lblSourceTree"
        Me.lblSourceTree.Size = New System.Drawing.Size(73, 13)
        Me.lblSourceTree.TabIndex = 55
        Me.lblSourceTree.Text = "lblSourceTree"
        Me.lblSourceTree.Visible = False
        '
        'lblDBDisplayOrder
        '
        Me.lblDBDisplayOrder.Location = New System.Drawing.Point(738, 33)
        Me.lblDBDisplayOrder.Name = "lblDBDisplayOrder"
        Me.lblDBDisplayOrder.Size = New System.Drawing.Size(90, 13)
        Me.lblDBDisplayOrder.TabIndex = 44
        Me.lblDBDisplayOrder.Text = "lblDBDisplayorder"
        Me.lblDBDisplayOrder.Visible = False
        '
        'lblNode
        '
        Me.lblNode.Location = New System.Drawing.Point(689, 33)
        Me.lblNode.Name = "lblNode"
        Me.lblNode.Size = New System.Drawing.Size(43, 13)
        Me.lblNode.TabIndex = 43
        Me.lblNode.Text = "lblNode"
        Me.lblNode.Visible = False
        '
        'lblPID
        '
        Me.lblPID.Location = New System.Drawing.Point(648, 33)
        Me.lblPID.Name = "lblPID"
        Me.lblPID.Size = New System.Drawing.Size(35, 13)
        Me.lblPID.TabIndex = 42
        Me.lblPID.Text = "lblPID"
        Me.lblPID.Visible = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(4, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(814, 13)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Assign categories to stores by dragging and dropping selected categories at righ" & _
    "t to the appropriate store on the left"
        Me.Label9.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Franklin Gothic Demi", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(0, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(314, 26)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Category To Store Mapping"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.AllowDrop = True
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.AliceBlue
        Me.SplitContainer1.Location = New System.Drawing.Point(4, 56)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkLoadExistingAssignments)
        Me.SplitContainer1.Panel1.Controls.Add(Me.tvStores)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AllowDrop = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tvcat1)
        Me.SplitContainer1.Size = New System.Drawing.Size(906, 514)
        Me.SplitContainer1.SplitterDistance = 378
        Me.SplitContainer1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Stores"
        '
        'chkLoadExistingAssignments
        '
        Me.chkLoadExistingAssignments.BackColor = System.Drawing.Color.Transparent
        Me.chkLoadExistingAssignments.Location = New System.Drawing.Point(5, 13)
        Me.chkLoadExistingAssignments.Name = "chkLoadExistingAssignments"
        Me.chkLoadExistingAssignments.Size = New System.Drawing.Size(366, 23)
        Me.chkLoadExistingAssignments.TabIndex = 56
        Me.chkLoadExistingAssignments.Text = "Load Existing Category Assignments When I Select Store"
        Me.chkLoadExistingAssignments.UseVisualStyleBackColor = False
        '
        'tvStores
        '
        Me.tvStores.AllowDrop = True
        Me.tvStores.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvStores.Location = New System.Drawing.Point(3, 35)
        Me.tvStores.Name = "tvStores"
        Me.tvStores.SelectedNodes = CType(resources.GetObject("tvStores.SelectedNodes"), System.Collections.ArrayList)
        Me.tvStores.Size = New System.Drawing.Size(372, 476)
        Me.tvStores.TabIndex = 55
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(370, 13)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Click and drag categories to the stores at left to limit the category to that sto" & _
    "re"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "Categories"
        '
        'tvcat1
        '
        Me.tvcat1.AllowDrop = True
        Me.tvcat1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvcat1.Location = New System.Drawing.Point(3, 35)
        Me.tvcat1.Name = "tvcat1"
        Me.tvcat1.SelectedNodes = CType(resources.GetObject("tvcat1.SelectedNodes"), System.Collections.ArrayList)
        Me.tvcat1.Size = New System.Drawing.Size(518, 476)
        Me.tvcat1.TabIndex = 56
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(3, 573)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(360, 13)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Maintain your category list by selecting 'Categories' in the menu bar"
        '
        'frmCategoryStoreMapping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(910, 586)
        Me.Controls.Add(Me.lblSourceTree)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblDBDisplayOrder)
        Me.Controls.Add(Me.lblNode)
        Me.Controls.Add(Me.lblPID)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmCategoryStoreMapping"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPID As System.Windows.Forms.Label
    Friend WithEvents lblNode As System.Windows.Forms.Label
    Friend WithEvents lblDBDisplayOrder As System.Windows.Forms.Label
    Friend WithEvents tvStores As TreeViewMS.TreeViewMS
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSourceTree As System.Windows.Forms.Label
    Friend WithEvents tvcat1 As TreeViewMS.TreeViewMS
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkLoadExistingAssignments As System.Windows.Forms.CheckBox
End Class
