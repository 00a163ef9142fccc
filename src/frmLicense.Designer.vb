<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicense
    Inherits quaneRex.frmCommon

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicense))
        Me.Office2010BlueTheme1 = New Telerik.WinControls.Themes.Office2010BlueTheme()
        Me.Office2010SilverTheme1 = New Telerik.WinControls.Themes.Office2010SilverTheme()
        Me.btnUpdate = New Telerik.WinControls.UI.RadButton()
        Me.pnlVerify = New Telerik.WinControls.UI.RadPanel()
        Me.lblActivate = New System.Windows.Forms.Label()
        Me.lblLicense = New System.Windows.Forms.Label()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.pnlLicense = New Telerik.WinControls.UI.RadPanel()
        Me.lblActualActivationsCount = New System.Windows.Forms.Label()
        Me.lblActualActivationsText = New System.Windows.Forms.Label()
        Me.lblOrderNo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.label10 = New System.Windows.Forms.Label()
        Me.lblnopCversion = New System.Windows.Forms.Label()
        Me.label30 = New System.Windows.Forms.Label()
        Me.lblNumberOfStores = New System.Windows.Forms.Label()
        Me.label20 = New System.Windows.Forms.Label()
        Me.lblProductNumber = New System.Windows.Forms.Label()
        Me.lblVerify = New System.Windows.Forms.Label()
        Me.txtOrderNo = New Telerik.WinControls.UI.RadTextBox()
        Me.btnVerify = New Telerik.WinControls.UI.RadButton()
        Me.txtEmail = New Telerik.WinControls.UI.RadTextBox()
        CType(Me.btnUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlVerify, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVerify.SuspendLayout()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlLicense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLicense.SuspendLayout()
        CType(Me.txtOrderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnVerify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnUpdate
        '
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Location = New System.Drawing.Point(27, 270)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(151, 24)
        Me.btnUpdate.TabIndex = 1
        Me.btnUpdate.Text = "Activate QuaneRex"
        Me.btnUpdate.Visible = False
        '
        'pnlVerify
        '
        Me.pnlVerify.Controls.Add(Me.lblActivate)
        Me.pnlVerify.Controls.Add(Me.btnUpdate)
        Me.pnlVerify.Controls.Add(Me.lblLicense)
        Me.pnlVerify.Controls.Add(Me.RadLabel1)
        Me.pnlVerify.Controls.Add(Me.pnlLicense)
        Me.pnlVerify.Controls.Add(Me.lblVerify)
        Me.pnlVerify.Controls.Add(Me.txtOrderNo)
        Me.pnlVerify.Controls.Add(Me.btnVerify)
        Me.pnlVerify.Controls.Add(Me.txtEmail)
        Me.pnlVerify.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.pnlVerify.ForeColor = System.Drawing.Color.SteelBlue
        Me.pnlVerify.Location = New System.Drawing.Point(12, 12)
        Me.pnlVerify.Name = "pnlVerify"
        Me.pnlVerify.Size = New System.Drawing.Size(820, 372)
        Me.pnlVerify.TabIndex = 5
        Me.pnlVerify.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        '
        'lblActivate
        '
        Me.lblActivate.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivate.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblActivate.Location = New System.Drawing.Point(27, 301)
        Me.lblActivate.Name = "lblActivate"
        Me.lblActivate.Size = New System.Drawing.Size(778, 66)
        Me.lblActivate.TabIndex = 15
        Me.lblActivate.Text = "lblActivate"
        Me.lblActivate.Visible = False
        '
        'lblLicense
        '
        Me.lblLicense.Font = New System.Drawing.Font("Franklin Gothic Demi", 15.75!)
        Me.lblLicense.Location = New System.Drawing.Point(1, 2)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(480, 26)
        Me.lblLicense.TabIndex = 14
        Me.lblLicense.Text = "Activate License"
        '
        'RadLabel1
        '
        Me.RadLabel1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel1.ForeColor = System.Drawing.Color.Black
        Me.RadLabel1.Location = New System.Drawing.Point(5, 29)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(470, 32)
        Me.RadLabel1.TabIndex = 13
        Me.RadLabel1.Text = resources.GetString("RadLabel1.Text")
        Me.RadLabel1.ThemeName = "Office2010Blue"
        '
        'pnlLicense
        '
        Me.pnlLicense.Controls.Add(Me.lblActualActivationsCount)
        Me.pnlLicense.Controls.Add(Me.lblActualActivationsText)
        Me.pnlLicense.Controls.Add(Me.lblOrderNo)
        Me.pnlLicense.Controls.Add(Me.Label1)
        Me.pnlLicense.Controls.Add(Me.label10)
        Me.pnlLicense.Controls.Add(Me.lblnopCversion)
        Me.pnlLicense.Controls.Add(Me.label30)
        Me.pnlLicense.Controls.Add(Me.lblNumberOfStores)
        Me.pnlLicense.Controls.Add(Me.label20)
        Me.pnlLicense.Controls.Add(Me.lblProductNumber)
        Me.pnlLicense.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.pnlLicense.Location = New System.Drawing.Point(315, 65)
        Me.pnlLicense.Name = "pnlLicense"
        Me.pnlLicense.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlLicense.RootElement.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlLicense.Size = New System.Drawing.Size(479, 154)
        Me.pnlLicense.TabIndex = 12
        Me.pnlLicense.Text = "License Information"
        Me.pnlLicense.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlLicense.Visible = False
        '
        'lblActualActivationsCount
        '
        Me.lblActualActivationsCount.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblActualActivationsCount.ForeColor = System.Drawing.Color.Black
        Me.lblActualActivationsCount.Location = New System.Drawing.Point(212, 117)
        Me.lblActualActivationsCount.Name = "lblActualActivationsCount"
        Me.lblActualActivationsCount.Size = New System.Drawing.Size(261, 15)
        Me.lblActualActivationsCount.TabIndex = 15
        Me.lblActualActivationsCount.Text = "1"
        '
        'lblActualActivationsText
        '
        Me.lblActualActivationsText.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblActualActivationsText.ForeColor = System.Drawing.Color.Black
        Me.lblActualActivationsText.Location = New System.Drawing.Point(45, 117)
        Me.lblActualActivationsText.Name = "lblActualActivationsText"
        Me.lblActualActivationsText.Size = New System.Drawing.Size(135, 22)
        Me.lblActualActivationsText.TabIndex = 14
        Me.lblActualActivationsText.Text = "Actual Activations:"
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblOrderNo.ForeColor = System.Drawing.Color.Black
        Me.lblOrderNo.Location = New System.Drawing.Point(212, 54)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(261, 15)
        Me.lblOrderNo.TabIndex = 13
        Me.lblOrderNo.Text = "1"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(45, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 15)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Order Number :"
        '
        'label10
        '
        Me.label10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.label10.ForeColor = System.Drawing.Color.Black
        Me.label10.Location = New System.Drawing.Point(45, 34)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(102, 15)
        Me.label10.TabIndex = 6
        Me.label10.Text = "Product Number :"
        '
        'lblnopCversion
        '
        Me.lblnopCversion.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblnopCversion.ForeColor = System.Drawing.Color.Black
        Me.lblnopCversion.Location = New System.Drawing.Point(212, 75)
        Me.lblnopCversion.Name = "lblnopCversion"
        Me.lblnopCversion.Size = New System.Drawing.Size(261, 15)
        Me.lblnopCversion.TabIndex = 11
        Me.lblnopCversion.Text = "1"
        '
        'label30
        '
        Me.label30.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.label30.ForeColor = System.Drawing.Color.Black
        Me.label30.Location = New System.Drawing.Point(45, 75)
        Me.label30.Name = "label30"
        Me.label30.Size = New System.Drawing.Size(135, 15)
        Me.label30.TabIndex = 7
        Me.label30.Text = "nopCommerce Version :"
        '
        'lblNumberOfStores
        '
        Me.lblNumberOfStores.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblNumberOfStores.ForeColor = System.Drawing.Color.Black
        Me.lblNumberOfStores.Location = New System.Drawing.Point(212, 96)
        Me.lblNumberOfStores.Name = "lblNumberOfStores"
        Me.lblNumberOfStores.Size = New System.Drawing.Size(261, 15)
        Me.lblNumberOfStores.TabIndex = 10
        Me.lblNumberOfStores.Text = "1"
        '
        'label20
        '
        Me.label20.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.label20.ForeColor = System.Drawing.Color.Black
        Me.label20.Location = New System.Drawing.Point(45, 96)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(135, 22)
        Me.label20.TabIndex = 8
        Me.label20.Text = "Activations Purchased:"
        '
        'lblProductNumber
        '
        Me.lblProductNumber.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblProductNumber.ForeColor = System.Drawing.Color.Black
        Me.lblProductNumber.Location = New System.Drawing.Point(212, 34)
        Me.lblProductNumber.Name = "lblProductNumber"
        Me.lblProductNumber.Size = New System.Drawing.Size(261, 15)
        Me.lblProductNumber.TabIndex = 9
        Me.lblProductNumber.Text = "1"
        '
        'lblVerify
        '
        Me.lblVerify.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerify.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblVerify.Location = New System.Drawing.Point(24, 222)
        Me.lblVerify.Name = "lblVerify"
        Me.lblVerify.Size = New System.Drawing.Size(781, 45)
        Me.lblVerify.TabIndex = 5
        Me.lblVerify.Text = "Label1"
        Me.lblVerify.Visible = False
        '
        'txtOrderNo
        '
        Me.txtOrderNo.Location = New System.Drawing.Point(27, 75)
        Me.txtOrderNo.Name = "txtOrderNo"
        Me.txtOrderNo.Size = New System.Drawing.Size(219, 20)
        Me.txtOrderNo.TabIndex = 2
        Me.txtOrderNo.TabStop = False
        Me.txtOrderNo.Text = "Order Number"
        '
        'btnVerify
        '
        Me.btnVerify.Location = New System.Drawing.Point(27, 134)
        Me.btnVerify.Name = "btnVerify"
        Me.btnVerify.Size = New System.Drawing.Size(130, 24)
        Me.btnVerify.TabIndex = 4
        Me.btnVerify.Text = "Verify Order"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(27, 101)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(219, 20)
        Me.txtEmail.TabIndex = 3
        Me.txtEmail.TabStop = False
        Me.txtEmail.Text = "Email"
        '
        'frmLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(920, 784)
        Me.Controls.Add(Me.pnlVerify)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmLicense"
        CType(Me.btnUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlVerify, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVerify.ResumeLayout(False)
        Me.pnlVerify.PerformLayout()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlLicense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLicense.ResumeLayout(False)
        CType(Me.txtOrderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnVerify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtOrderNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEmail As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnVerify As Telerik.WinControls.UI.RadButton
    Friend WithEvents pnlVerify As Telerik.WinControls.UI.RadPanel
    Friend WithEvents lblVerify As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents label20 As System.Windows.Forms.Label
    Friend WithEvents label30 As System.Windows.Forms.Label
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents lblnopCversion As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfStores As System.Windows.Forms.Label
    Friend WithEvents lblProductNumber As System.Windows.Forms.Label
    Friend WithEvents pnlLicense As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Office2010BlueTheme1 As Telerik.WinControls.Themes.Office2010BlueTheme
    Friend WithEvents Office2010SilverTheme1 As Telerik.WinControls.Themes.Office2010SilverTheme
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents lblActivate As System.Windows.Forms.Label
    Friend WithEvents lblActualActivationsCount As System.Windows.Forms.Label
    Friend WithEvents lblActualActivationsText As System.Windows.Forms.Label
End Class
