<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProductSelector_vb
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFree = New System.Windows.Forms.RadioButton()
        Me.btnFullTrial = New System.Windows.Forms.RadioButton()
        Me.btnPremTrial = New System.Windows.Forms.RadioButton()
        Me.btnImportTrial = New System.Windows.Forms.RadioButton()
        Me.btnImportPremier = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnHaveAnOrder = New System.Windows.Forms.RadioButton()
        Me.btnfocus = New System.Windows.Forms.RadioButton()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAttributeMgrTrial = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSelectLanguage = New System.Windows.Forms.Label()
        Me.ddSelectLanguage = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ddSelectLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(17, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(275, 26)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "QuaneRex Product Selection"
        '
        'btnFree
        '
        Me.btnFree.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFree.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnFree.Location = New System.Drawing.Point(31, 60)
        Me.btnFree.Name = "btnFree"
        Me.btnFree.Size = New System.Drawing.Size(132, 24)
        Me.btnFree.TabIndex = 38
        Me.btnFree.Text = "QuaneRex Free"
        Me.btnFree.UseVisualStyleBackColor = True
        '
        'btnFullTrial
        '
        Me.btnFullTrial.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFullTrial.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnFullTrial.Location = New System.Drawing.Point(31, 102)
        Me.btnFullTrial.Name = "btnFullTrial"
        Me.btnFullTrial.Size = New System.Drawing.Size(160, 24)
        Me.btnFullTrial.TabIndex = 39
        Me.btnFullTrial.Text = "QuaneRex Full Trial"
        Me.btnFullTrial.UseVisualStyleBackColor = True
        '
        'btnPremTrial
        '
        Me.btnPremTrial.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPremTrial.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnPremTrial.Location = New System.Drawing.Point(31, 144)
        Me.btnPremTrial.Name = "btnPremTrial"
        Me.btnPremTrial.Size = New System.Drawing.Size(188, 24)
        Me.btnPremTrial.TabIndex = 40
        Me.btnPremTrial.Text = "QuaneRex Premier Trial"
        Me.btnPremTrial.UseVisualStyleBackColor = True
        '
        'btnImportTrial
        '
        Me.btnImportTrial.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportTrial.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnImportTrial.Location = New System.Drawing.Point(18, 0)
        Me.btnImportTrial.Name = "btnImportTrial"
        Me.btnImportTrial.Size = New System.Drawing.Size(182, 24)
        Me.btnImportTrial.TabIndex = 41
        Me.btnImportTrial.Text = "QuaneRex Import Trial"
        Me.btnImportTrial.UseVisualStyleBackColor = True
        Me.btnImportTrial.Visible = False
        '
        'btnImportPremier
        '
        Me.btnImportPremier.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportPremier.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnImportPremier.Location = New System.Drawing.Point(368, 17)
        Me.btnImportPremier.Name = "btnImportPremier"
        Me.btnImportPremier.Size = New System.Drawing.Size(237, 24)
        Me.btnImportPremier.TabIndex = 42
        Me.btnImportPremier.Text = "QuaneRex Import Premier Trial"
        Me.btnImportPremier.UseVisualStyleBackColor = True
        Me.btnImportPremier.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(19, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(230, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Please select your QuaneRex version below"
        '
        'btnHaveAnOrder
        '
        Me.btnHaveAnOrder.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHaveAnOrder.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnHaveAnOrder.Location = New System.Drawing.Point(31, 187)
        Me.btnHaveAnOrder.Name = "btnHaveAnOrder"
        Me.btnHaveAnOrder.Size = New System.Drawing.Size(574, 24)
        Me.btnHaveAnOrder.TabIndex = 44
        Me.btnHaveAnOrder.Text = "I have an order number from RegNow and wish to activate my software"
        Me.btnHaveAnOrder.UseVisualStyleBackColor = True
        '
        'btnfocus
        '
        Me.btnfocus.Checked = True
        Me.btnfocus.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnfocus.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnfocus.Location = New System.Drawing.Point(361, 17)
        Me.btnfocus.Name = "btnfocus"
        Me.btnfocus.Size = New System.Drawing.Size(75, 24)
        Me.btnfocus.TabIndex = 45
        Me.btnfocus.TabStop = True
        Me.btnfocus.Text = "focuser"
        Me.btnfocus.UseVisualStyleBackColor = True
        Me.btnfocus.Visible = False
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.btnImportTrial)
        Me.RadPanel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadPanel1.ForeColor = System.Drawing.Color.DimGray
        Me.RadPanel1.Location = New System.Drawing.Point(324, 47)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Padding = New System.Windows.Forms.Padding(5)
        Me.RadPanel1.RootElement.Padding = New System.Windows.Forms.Padding(5)
        Me.RadPanel1.Size = New System.Drawing.Size(281, 106)
        Me.RadPanel1.TabIndex = 46
        Me.RadPanel1.Text = "<html>Trial Editions are fully functional<br />and limited to the first 50 product" & _
            "s <br />in the nopCommerce store</html>"
        Me.RadPanel1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(48, 210)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(524, 34)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Note:  Sometimes your order number may not be available for 20-30 minutes.  If yo" & _
            "u cannot validate your order number please contact us at support@vendor.example"
        '
        'btnAttributeMgrTrial
        '
        Me.btnAttributeMgrTrial.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttributeMgrTrial.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.btnAttributeMgrTrial.Location = New System.Drawing.Point(482, 144)
        Me.btnAttributeMgrTrial.Name = "btnAttributeMgrTrial"
        Me.btnAttributeMgrTrial.Size = New System.Drawing.Size(132, 24)
        Me.btnAttributeMgrTrial.TabIndex = 48
        Me.btnAttributeMgrTrial.Text = "QuaneRex Attribute Manager Trial"
        Me.btnAttributeMgrTrial.UseVisualStyleBackColor = True
        Me.btnAttributeMgrTrial.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnAttributeMgrTrial)
        Me.Panel1.Controls.Add(Me.btnFree)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.btnFullTrial)
        Me.Panel1.Controls.Add(Me.RadPanel1)
        Me.Panel1.Controls.Add(Me.btnPremTrial)
        Me.Panel1.Controls.Add(Me.btnfocus)
        Me.Panel1.Controls.Add(Me.btnHaveAnOrder)
        Me.Panel1.Controls.Add(Me.btnImportPremier)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(0, 84)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(617, 313)
        Me.Panel1.TabIndex = 49
        '
        'lblSelectLanguage
        '
        Me.lblSelectLanguage.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lblSelectLanguage.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblSelectLanguage.Location = New System.Drawing.Point(13, 9)
        Me.lblSelectLanguage.Name = "lblSelectLanguage"
        Me.lblSelectLanguage.Size = New System.Drawing.Size(275, 26)
        Me.lblSelectLanguage.TabIndex = 50
        Me.lblSelectLanguage.Text = "Select Language"
        '
        'ddSelectLanguage
        '
        Me.ddSelectLanguage.AutoSize = False
        Me.ddSelectLanguage.AutoSizeItems = True
        Me.ddSelectLanguage.DropDownHeight = 200
        RadListDataItem2.Text = "English"
        RadListDataItem2.TextWrap = True
        RadListDataItem1.Text = "Danish"
        RadListDataItem1.TextWrap = True
        RadListDataItem4.Text = "Dutch"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "French"
        RadListDataItem5.TextWrap = True
        RadListDataItem7.Text = "Italian"
        RadListDataItem7.TextWrap = True
        RadListDataItem6.Text = "Portuguese"
        RadListDataItem6.TextWrap = True
        Me.ddSelectLanguage.Items.Add(RadListDataItem2)
        Me.ddSelectLanguage.Items.Add(RadListDataItem1)
        Me.ddSelectLanguage.Items.Add(RadListDataItem4)
        Me.ddSelectLanguage.Items.Add(RadListDataItem5)
        Me.ddSelectLanguage.Items.Add(RadListDataItem7)
        Me.ddSelectLanguage.Items.Add(RadListDataItem6)
        Me.ddSelectLanguage.Location = New System.Drawing.Point(18, 41)
        Me.ddSelectLanguage.Name = "ddSelectLanguage"
        Me.ddSelectLanguage.Size = New System.Drawing.Size(188, 20)
        Me.ddSelectLanguage.TabIndex = 51
        '
        'FrmProductSelector_vb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 357)
        Me.Controls.Add(Me.ddSelectLanguage)
        Me.Controls.Add(Me.lblSelectLanguage)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmProductSelector_vb"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QuaneRex Product Selection"
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.ddSelectLanguage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnFree As System.Windows.Forms.RadioButton
    Friend WithEvents btnFullTrial As System.Windows.Forms.RadioButton
    Friend WithEvents btnPremTrial As System.Windows.Forms.RadioButton
    Friend WithEvents btnImportTrial As System.Windows.Forms.RadioButton
    Friend WithEvents btnImportPremier As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnHaveAnOrder As System.Windows.Forms.RadioButton
    Friend WithEvents btnfocus As System.Windows.Forms.RadioButton
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAttributeMgrTrial As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblSelectLanguage As System.Windows.Forms.Label
    Friend WithEvents ddSelectLanguage As Telerik.WinControls.UI.RadDropDownList
End Class
