<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLanguage
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim Id As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim LangNo As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim FormName As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim ControlType As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim ControlText As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.RadGridView1 = New Telerik.WinControls.UI.RadGridView()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblLangInstructions = New System.Windows.Forms.Label()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridView1.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadGridView1
        '
        Me.RadGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadGridView1.EnableFastScrolling = True
        Me.RadGridView1.Location = New System.Drawing.Point(1, 58)
        '
        'RadGridView1.MasterTemplate
        '
        Me.RadGridView1.MasterTemplate.AllowAddNewRow = False
        Me.RadGridView1.MasterTemplate.AllowDeleteRow = False
        Me.RadGridView1.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        Id.HeaderText = "Id"
        Id.IsVisible = False
        Id.Name = "Id"
        Id.Width = 45
        LangNo.HeaderText = "Language"
        LangNo.Name = "LangNo"
        LangNo.Width = 288
        FormName.HeaderText = "Form Name"
        FormName.Name = "FormName"
        FormName.Width = 288
        ControlType.HeaderText = "Control Type"
        ControlType.Name = "ControlType"
        ControlType.Width = 288
        ControlText.HeaderText = "Text"
        ControlText.Name = "ControlText"
        ControlText.Width = 288
        Me.RadGridView1.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {Id, LangNo, FormName, ControlType, ControlText})
        Me.RadGridView1.MasterTemplate.DataSource = Me.BindingSource1
        Me.RadGridView1.MasterTemplate.ShowGroupedColumns = True
        Me.RadGridView1.Name = "RadGridView1"
        Me.RadGridView1.Size = New System.Drawing.Size(1170, 532)
        Me.RadGridView1.TabIndex = 0
        Me.RadGridView1.Text = "RadGridView1"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Franklin Gothic Demi", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label13.Location = New System.Drawing.Point(12, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(706, 26)
        Me.Label13.TabIndex = 95
        Me.Label13.Text = "Maintain Language Settings"
        '
        'lblLangInstructions
        '
        Me.lblLangInstructions.AutoSize = True
        Me.lblLangInstructions.Location = New System.Drawing.Point(14, 35)
        Me.lblLangInstructions.Name = "lblLangInstructions"
        Me.lblLangInstructions.Size = New System.Drawing.Size(528, 13)
        Me.lblLangInstructions.TabIndex = 96
        Me.lblLangInstructions.Text = "Change the text in the Text Column to edit the labels on the forms.  Changes are " & _
    "saved when you change rows"
        '
        'frmLanguage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(1173, 602)
        Me.Controls.Add(Me.lblLangInstructions)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.RadGridView1)
        Me.Name = "frmLanguage"
        Me.Text = "frmLanguage"
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView1.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents RadGridView1 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblLangInstructions As System.Windows.Forms.Label
End Class
