<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintStores
    Inherits quaneRex.frmCommon

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SSLLabel As System.Windows.Forms.Label
        Dim DisplayOrderLabel As System.Windows.Forms.Label
        Dim UrlLabel As System.Windows.Forms.Label
        Dim HostsLabel As System.Windows.Forms.Label
        Dim SecureUrlLabel As System.Windows.Forms.Label
        Dim NameLabel As System.Windows.Forms.Label
        Dim IdLabel As System.Windows.Forms.Label
        Dim lblCompanyName As System.Windows.Forms.Label
        Dim lblCompanyAddress As System.Windows.Forms.Label
        Dim lblCompanyPhone As System.Windows.Forms.Label
        Dim lblCompanyVat As System.Windows.Forms.Label
        Me.conMenuImageDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblWarn = New System.Windows.Forms.Label()
        Me.lblm3 = New System.Windows.Forms.Label()
        Me.lblm2 = New System.Windows.Forms.Label()
        Me.lblm1 = New System.Windows.Forms.Label()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.tvstore = New System.Windows.Forms.TreeView()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        Me.txtCompanyVAT = New System.Windows.Forms.TextBox()
        Me.txtCompanyPhone = New System.Windows.Forms.TextBox()
        Me.txtCompanyAddress = New System.Windows.Forms.TextBox()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.lblConfirm = New System.Windows.Forms.Label()
        Me.btnDelete = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.DisplayOrderTextBox = New System.Windows.Forms.TextBox()
        Me.UrlTextBox = New System.Windows.Forms.TextBox()
        Me.HostsTextBox = New System.Windows.Forms.TextBox()
        Me.SecureUrlTextBox = New System.Windows.Forms.TextBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.IdTextBox = New System.Windows.Forms.TextBox()
        Me.lblDBDisplayOrder = New System.Windows.Forms.Label()
        Me.lblPID = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        SSLLabel = New System.Windows.Forms.Label()
        DisplayOrderLabel = New System.Windows.Forms.Label()
        UrlLabel = New System.Windows.Forms.Label()
        HostsLabel = New System.Windows.Forms.Label()
        SecureUrlLabel = New System.Windows.Forms.Label()
        NameLabel = New System.Windows.Forms.Label()
        IdLabel = New System.Windows.Forms.Label()
        lblCompanyName = New System.Windows.Forms.Label()
        lblCompanyAddress = New System.Windows.Forms.Label()
        lblCompanyPhone = New System.Windows.Forms.Label()
        lblCompanyVat = New System.Windows.Forms.Label()
        Me.conMenuImageDelete.SuspendLayout()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer1.SuspendLayout()
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel1.SuspendLayout()
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel2.SuspendLayout()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSLLabel
        '
        SSLLabel.BackColor = System.Drawing.Color.Transparent
        SSLLabel.Location = New System.Drawing.Point(49, 251)
        SSLLabel.Name = "SSLLabel"
        SSLLabel.Size = New System.Drawing.Size(118, 18)
        SSLLabel.TabIndex = 10050
        SSLLabel.Text = "Enable SSL?"
        SSLLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DisplayOrderLabel
        '
        DisplayOrderLabel.BackColor = System.Drawing.Color.Transparent
        DisplayOrderLabel.Location = New System.Drawing.Point(6, 301)
        DisplayOrderLabel.Name = "DisplayOrderLabel"
        DisplayOrderLabel.Size = New System.Drawing.Size(160, 20)
        DisplayOrderLabel.TabIndex = 10023
        DisplayOrderLabel.Text = "Display Order:"
        DisplayOrderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UrlLabel
        '
        UrlLabel.BackColor = System.Drawing.Color.Transparent
        UrlLabel.Location = New System.Drawing.Point(7, 201)
        UrlLabel.Name = "UrlLabel"
        UrlLabel.Size = New System.Drawing.Size(160, 20)
        UrlLabel.TabIndex = 10018
        UrlLabel.Text = "Url:"
        UrlLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HostsLabel
        '
        HostsLabel.BackColor = System.Drawing.Color.Transparent
        HostsLabel.Location = New System.Drawing.Point(7, 227)
        HostsLabel.Name = "HostsLabel"
        HostsLabel.Size = New System.Drawing.Size(160, 20)
        HostsLabel.TabIndex = 10013
        HostsLabel.Text = "Hosts:"
        HostsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SecureUrlLabel
        '
        SecureUrlLabel.BackColor = System.Drawing.Color.Transparent
        SecureUrlLabel.Location = New System.Drawing.Point(7, 274)
        SecureUrlLabel.Name = "SecureUrlLabel"
        SecureUrlLabel.Size = New System.Drawing.Size(160, 20)
        SecureUrlLabel.TabIndex = 10011
        SecureUrlLabel.Text = "Secure Url:"
        SecureUrlLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NameLabel
        '
        NameLabel.BackColor = System.Drawing.Color.Transparent
        NameLabel.Location = New System.Drawing.Point(7, 67)
        NameLabel.Name = "NameLabel"
        NameLabel.Size = New System.Drawing.Size(160, 20)
        NameLabel.TabIndex = 10009
        NameLabel.Text = "Name:"
        NameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IdLabel
        '
        IdLabel.BackColor = System.Drawing.Color.Transparent
        IdLabel.Location = New System.Drawing.Point(7, 41)
        IdLabel.Name = "IdLabel"
        IdLabel.Size = New System.Drawing.Size(160, 20)
        IdLabel.TabIndex = 10008
        IdLabel.Text = "Id:"
        IdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompanyName
        '
        lblCompanyName.BackColor = System.Drawing.Color.Transparent
        lblCompanyName.Location = New System.Drawing.Point(7, 94)
        lblCompanyName.Name = "lblCompanyName"
        lblCompanyName.Size = New System.Drawing.Size(160, 20)
        lblCompanyName.TabIndex = 10052
        lblCompanyName.Text = "Company Name:"
        lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompanyAddress
        '
        lblCompanyAddress.BackColor = System.Drawing.Color.Transparent
        lblCompanyAddress.Location = New System.Drawing.Point(7, 120)
        lblCompanyAddress.Name = "lblCompanyAddress"
        lblCompanyAddress.Size = New System.Drawing.Size(160, 20)
        lblCompanyAddress.TabIndex = 10054
        lblCompanyAddress.Text = "Company Address:"
        lblCompanyAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompanyPhone
        '
        lblCompanyPhone.BackColor = System.Drawing.Color.Transparent
        lblCompanyPhone.Location = New System.Drawing.Point(8, 146)
        lblCompanyPhone.Name = "lblCompanyPhone"
        lblCompanyPhone.Size = New System.Drawing.Size(160, 20)
        lblCompanyPhone.TabIndex = 10056
        lblCompanyPhone.Text = "Company Phone:"
        lblCompanyPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompanyVat
        '
        lblCompanyVat.BackColor = System.Drawing.Color.Transparent
        lblCompanyVat.Location = New System.Drawing.Point(7, 172)
        lblCompanyVat.Name = "lblCompanyVat"
        lblCompanyVat.Size = New System.Drawing.Size(160, 20)
        lblCompanyVat.TabIndex = 10058
        lblCompanyVat.Text = "Company VAT:"
        lblCompanyVat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'conMenuImageDelete
        '
        Me.conMenuImageDelete.AllowDrop = True
        Me.conMenuImageDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDelete})
        Me.conMenuImageDelete.Name = "conMenuImageDelete"
        Me.conMenuImageDelete.ShowImageMargin = False
        Me.conMenuImageDelete.ShowItemToolTips = False
        Me.conMenuImageDelete.Size = New System.Drawing.Size(119, 26)
        '
        'ToolDelete
        '
        Me.ToolDelete.Name = "ToolDelete"
        Me.ToolDelete.Size = New System.Drawing.Size(118, 22)
        Me.ToolDelete.Text = "Delete Image"
        '
        'lblWarn
        '
        Me.lblWarn.AutoSize = True
        Me.lblWarn.Location = New System.Drawing.Point(647, 6)
        Me.lblWarn.Name = "lblWarn"
        Me.lblWarn.Size = New System.Drawing.Size(47, 13)
        Me.lblWarn.TabIndex = 56
        Me.lblWarn.Text = "Warning"
        Me.lblWarn.Visible = False
        '
        'lblm3
        '
        Me.lblm3.AutoSize = True
        Me.lblm3.Location = New System.Drawing.Point(347, 41)
        Me.lblm3.Name = "lblm3"
        Me.lblm3.Size = New System.Drawing.Size(378, 13)
        Me.lblm3.TabIndex = 55
        Me.lblm3.Text = "You are about to remove this manufacturer.  Is that really what you want to do?"
        Me.lblm3.Visible = False
        '
        'lblm2
        '
        Me.lblm2.AutoSize = True
        Me.lblm2.Location = New System.Drawing.Point(344, 23)
        Me.lblm2.Name = "lblm2"
        Me.lblm2.Size = New System.Drawing.Size(209, 13)
        Me.lblm2.TabIndex = 54
        Me.lblm2.Text = "Please enter a name for this manufacturer. "
        Me.lblm2.Visible = False
        '
        'lblm1
        '
        Me.lblm1.AutoSize = True
        Me.lblm1.Location = New System.Drawing.Point(349, 6)
        Me.lblm1.Name = "lblm1"
        Me.lblm1.Size = New System.Drawing.Size(279, 13)
        Me.lblm1.TabIndex = 53
        Me.lblm1.Text = "Please enter a numeric display order for this manufacturer."
        Me.lblm1.Visible = False
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSplitContainer1.Controls.Add(Me.SplitPanel1)
        Me.RadSplitContainer1.Controls.Add(Me.SplitPanel2)
        Me.RadSplitContainer1.Location = New System.Drawing.Point(-1, 75)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        '
        '
        '
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(957, 498)
        Me.RadSplitContainer1.SplitterWidth = 4
        Me.RadSplitContainer1.TabIndex = 52
        Me.RadSplitContainer1.TabStop = False
        Me.RadSplitContainer1.Text = "RadSplitContainer1"
        '
        'SplitPanel1
        '
        Me.SplitPanel1.Controls.Add(Me.tvstore)
        Me.SplitPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SplitPanel1.Name = "SplitPanel1"
        '
        '
        '
        Me.SplitPanel1.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.SplitPanel1.Size = New System.Drawing.Size(193, 498)
        Me.SplitPanel1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.2972973!, 0.0!)
        Me.SplitPanel1.SizeInfo.SplitterCorrection = New System.Drawing.Size(-330, 0)
        Me.SplitPanel1.TabIndex = 0
        Me.SplitPanel1.TabStop = False
        Me.SplitPanel1.Text = "SplitPanel1"
        '
        'tvstore
        '
        Me.tvstore.BackColor = System.Drawing.Color.White
        Me.tvstore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvstore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvstore.Location = New System.Drawing.Point(0, 0)
        Me.tvstore.Name = "tvstore"
        Me.tvstore.Size = New System.Drawing.Size(193, 498)
        Me.tvstore.TabIndex = 0
        '
        'SplitPanel2
        '
        Me.SplitPanel2.Controls.Add(lblCompanyVat)
        Me.SplitPanel2.Controls.Add(Me.txtCompanyVAT)
        Me.SplitPanel2.Controls.Add(lblCompanyPhone)
        Me.SplitPanel2.Controls.Add(Me.txtCompanyPhone)
        Me.SplitPanel2.Controls.Add(lblCompanyAddress)
        Me.SplitPanel2.Controls.Add(Me.txtCompanyAddress)
        Me.SplitPanel2.Controls.Add(lblCompanyName)
        Me.SplitPanel2.Controls.Add(Me.txtCompanyName)
        Me.SplitPanel2.Controls.Add(SSLLabel)
        Me.SplitPanel2.Controls.Add(Me.chkSSL)
        Me.SplitPanel2.Controls.Add(Me.lblConfirm)
        Me.SplitPanel2.Controls.Add(Me.btnDelete)
        Me.SplitPanel2.Controls.Add(Me.btnSave)
        Me.SplitPanel2.Controls.Add(Me.RadButton1)
        Me.SplitPanel2.Controls.Add(DisplayOrderLabel)
        Me.SplitPanel2.Controls.Add(Me.DisplayOrderTextBox)
        Me.SplitPanel2.Controls.Add(UrlLabel)
        Me.SplitPanel2.Controls.Add(Me.UrlTextBox)
        Me.SplitPanel2.Controls.Add(HostsLabel)
        Me.SplitPanel2.Controls.Add(Me.HostsTextBox)
        Me.SplitPanel2.Controls.Add(SecureUrlLabel)
        Me.SplitPanel2.Controls.Add(Me.SecureUrlTextBox)
        Me.SplitPanel2.Controls.Add(NameLabel)
        Me.SplitPanel2.Controls.Add(Me.NameTextBox)
        Me.SplitPanel2.Controls.Add(IdLabel)
        Me.SplitPanel2.Controls.Add(Me.IdTextBox)
        Me.SplitPanel2.Location = New System.Drawing.Point(197, 0)
        Me.SplitPanel2.Name = "SplitPanel2"
        '
        '
        '
        Me.SplitPanel2.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.SplitPanel2.Size = New System.Drawing.Size(760, 498)
        Me.SplitPanel2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.2972973!, 0.0!)
        Me.SplitPanel2.SizeInfo.SplitterCorrection = New System.Drawing.Size(330, 0)
        Me.SplitPanel2.TabIndex = 1
        Me.SplitPanel2.TabStop = False
        Me.SplitPanel2.Text = "SplitPanel2"
        '
        'txtCompanyVAT
        '
        Me.txtCompanyVAT.Location = New System.Drawing.Point(173, 172)
        Me.txtCompanyVAT.Name = "txtCompanyVAT"
        Me.txtCompanyVAT.Size = New System.Drawing.Size(396, 20)
        Me.txtCompanyVAT.TabIndex = 10057
        '
        'txtCompanyPhone
        '
        Me.txtCompanyPhone.Location = New System.Drawing.Point(174, 146)
        Me.txtCompanyPhone.Name = "txtCompanyPhone"
        Me.txtCompanyPhone.Size = New System.Drawing.Size(396, 20)
        Me.txtCompanyPhone.TabIndex = 10055
        '
        'txtCompanyAddress
        '
        Me.txtCompanyAddress.Location = New System.Drawing.Point(173, 120)
        Me.txtCompanyAddress.Name = "txtCompanyAddress"
        Me.txtCompanyAddress.Size = New System.Drawing.Size(396, 20)
        Me.txtCompanyAddress.TabIndex = 10053
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(173, 94)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(396, 20)
        Me.txtCompanyName.TabIndex = 10051
        '
        'chkSSL
        '
        Me.chkSSL.BackColor = System.Drawing.Color.Transparent
        Me.chkSSL.Location = New System.Drawing.Point(173, 250)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(31, 24)
        Me.chkSSL.TabIndex = 4
        Me.chkSSL.UseVisualStyleBackColor = False
        '
        'lblConfirm
        '
        Me.lblConfirm.AutoSize = True
        Me.lblConfirm.ForeColor = System.Drawing.Color.Maroon
        Me.lblConfirm.Location = New System.Drawing.Point(172, 20)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(40, 13)
        Me.lblConfirm.TabIndex = 10048
        Me.lblConfirm.Text = "Label3"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(602, 97)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(130, 24)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "Delete"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(602, 65)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 24)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save Changes"
        '
        'RadButton1
        '
        Me.RadButton1.Location = New System.Drawing.Point(602, 32)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(130, 24)
        Me.RadButton1.TabIndex = 7
        Me.RadButton1.Text = "Clear All / Add"
        '
        'DisplayOrderTextBox
        '
        Me.DisplayOrderTextBox.Location = New System.Drawing.Point(173, 301)
        Me.DisplayOrderTextBox.Name = "DisplayOrderTextBox"
        Me.DisplayOrderTextBox.Size = New System.Drawing.Size(104, 20)
        Me.DisplayOrderTextBox.TabIndex = 6
        '
        'UrlTextBox
        '
        Me.UrlTextBox.Location = New System.Drawing.Point(174, 201)
        Me.UrlTextBox.Name = "UrlTextBox"
        Me.UrlTextBox.Size = New System.Drawing.Size(396, 20)
        Me.UrlTextBox.TabIndex = 2
        '
        'HostsTextBox
        '
        Me.HostsTextBox.Location = New System.Drawing.Point(173, 227)
        Me.HostsTextBox.Name = "HostsTextBox"
        Me.HostsTextBox.Size = New System.Drawing.Size(396, 20)
        Me.HostsTextBox.TabIndex = 3
        '
        'SecureUrlTextBox
        '
        Me.SecureUrlTextBox.Location = New System.Drawing.Point(173, 274)
        Me.SecureUrlTextBox.Name = "SecureUrlTextBox"
        Me.SecureUrlTextBox.Size = New System.Drawing.Size(396, 20)
        Me.SecureUrlTextBox.TabIndex = 5
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(173, 67)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(396, 20)
        Me.NameTextBox.TabIndex = 1
        '
        'IdTextBox
        '
        Me.IdTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IdTextBox.Enabled = False
        Me.IdTextBox.Location = New System.Drawing.Point(173, 41)
        Me.IdTextBox.Name = "IdTextBox"
        Me.IdTextBox.Size = New System.Drawing.Size(66, 20)
        Me.IdTextBox.TabIndex = 10010
        '
        'lblDBDisplayOrder
        '
        Me.lblDBDisplayOrder.Location = New System.Drawing.Point(742, 30)
        Me.lblDBDisplayOrder.Name = "lblDBDisplayOrder"
        Me.lblDBDisplayOrder.Size = New System.Drawing.Size(90, 13)
        Me.lblDBDisplayOrder.TabIndex = 50
        Me.lblDBDisplayOrder.Text = "lblDBDisplayorder"
        Me.lblDBDisplayOrder.Visible = False
        '
        'lblPID
        '
        Me.lblPID.Location = New System.Drawing.Point(652, 30)
        Me.lblPID.Name = "lblPID"
        Me.lblPID.Size = New System.Drawing.Size(35, 13)
        Me.lblPID.TabIndex = 48
        Me.lblPID.Text = "lblPID"
        Me.lblPID.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 12)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Store List"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Franklin Gothic Demi", 15.75!)
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(2, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 26)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Store Maintenance"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.AliceBlue
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Location = New System.Drawing.Point(140, 37)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 51
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'frmMaintStores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(956, 573)
        Me.Controls.Add(Me.lblWarn)
        Me.Controls.Add(Me.lblm3)
        Me.Controls.Add(Me.lblm2)
        Me.Controls.Add(Me.lblm1)
        Me.Controls.Add(Me.RadSplitContainer1)
        Me.Controls.Add(Me.lblDBDisplayOrder)
        Me.Controls.Add(Me.lblPID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRefresh)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmMaintStores"
        Me.conMenuImageDelete.ResumeLayout(False)
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer1.ResumeLayout(False)
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel1.ResumeLayout(False)
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel2.ResumeLayout(False)
        Me.SplitPanel2.PerformLayout()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDBDisplayOrder As System.Windows.Forms.Label
    Friend WithEvents lblPID As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents DisplayOrderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HostsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecureUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents tvstore As System.Windows.Forms.TreeView
    Friend WithEvents conMenuImageDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblm1 As System.Windows.Forms.Label
    Friend WithEvents lblm2 As System.Windows.Forms.Label
    Friend WithEvents lblm3 As System.Windows.Forms.Label
    Friend WithEvents lblWarn As System.Windows.Forms.Label
    Friend WithEvents chkSSL As System.Windows.Forms.CheckBox
    Friend WithEvents txtCompanyVAT As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox

End Class
