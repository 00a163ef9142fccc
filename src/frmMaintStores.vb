' Maintains store records through a tree of stores and a panel of edit fields. lblPID.Text holds
' the current store id and is the shared state: the node click handler sets it, btnSave_Click
' treats a numeric value as an update and anything else as an insert, btnDelete_Click deletes that
' id, and ClearFields empties it to start a new record. After each save, SetTreeview rebuilds the
' tree from svcStore and reselects the node whose key matches lblPID.
Imports QuaneRex.DAL

Public Class frmMaintStores
    Inherits frmCommon

    Private bsSetting As New BindingSource
    Private svcLookup As New QuaneRex.DAL.svcLookup 'DAL lib
    Private tblstores As List(Of Store)
    Private clsconn As New clsConnStrings
    ''' <summary>
    ''' Filled in the constructor from the "Media.Images.StoreInDB" setting, falling back to True.
    ''' </summary>
    Private gblMediaStoreInDb As Boolean
    Private myImageDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "WebSiteImages\"
    Private clsComm As New clsCommon

    Private svcStore As New QuaneRex.DAL.svcStores.svcStores
    Private svcProduct As New QuaneRex.DAL.svcProduct
    Private svcUrlRec As New QuaneRex.BAL.UrlRecord

    ''' <summary>
    ''' Pairs with the Load handler below, which adds this form to FormsCollection.Forms; this
    ''' removes it on close.
    ''' </summary>
    Private Sub noP_MaintValueTables_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        FormsCollection.Forms.Remove(Me) ' remove form when closed
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblConfirm.Text = ""
        Try
            ' If GetSettings throws, or its result cannot convert to Boolean, the Catch falls back
            ' to True.
            gblMediaStoreInDb = clsComm.GetSettings("Media.Images.StoreInDB")
        Catch ex As Exception
            gblMediaStoreInDb = True ' default is yes
        End Try

        ' The tree is filled before ClearFields runs, so ClearFields then empties lblPID and
        ' deselects any node SetTreeview picked.
        SetTreeview()
        ClearFields()
    End Sub
    Private Sub noP_MaintValueTables_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormsCollection.Forms.Add(Me)

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from svcStore.GetStores. Each node's key is the store id, which the click
    ''' handler reads back as an Integer. For example, store 3 named Main becomes text "Main (ID=3)
    ''' " with key "3".
    ''' </summary>
    Public Sub SetTreeview()


        tvstore.Nodes.Clear() 'remove all treenodes
        For Each t As TreeNode In tvstore.Nodes()
            t.Remove()
        Next

        'START EFPRODTYPE            
        tblstores = svcStore.GetStores()
        Dim x As Store, tn As TreeNode
        For Each x In tblstores

            tn = New TreeNode
            tn.Text = String.Empty
            tn.Text = x.Name & " (ID=" & x.Id & ") "
            tn.Name = x.Id
            tvstore.Nodes.Add(tn)

            Dim y As TreeNode
            y = tvstore.Nodes(tvstore.Nodes.Count - 1)

            ' Reselects the store held in lblPID so that a store just saved stays highlighted
            ' after the rebuild.
            If tn.Name = lblPID.Text Then
                tvstore.SelectedNode = tn
            End If
        Next
        tvstore.Refresh()
        ' SelectedNode is Nothing when no key matched lblPID, so EndEdit throws here and the empty
        ' Catch absorbs it.
        Try
            tvstore.SelectedNode.EndEdit(True)
        Catch ex As Exception
        End Try

        ' With no custom sorter, nodes are ordered alphabetically by their text, which means by
        ' store name and not by DisplayOrder.
        tvstore.Sort()


    End Sub

    Private Sub tvstore_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvstore.NodeMouseClick

        Dim idTemp As Integer, id As Integer
        ' The node key converts implicitly from String to Integer. Writing it into lblPID makes
        ' the next save an update of this store.
        idTemp = e.Node.Name
        id = e.Node.Name
        lblPID.Text = idTemp

        Dim x As Store = svcStore.GetStoreById(lblPID.Text)

        lblConfirm.Text = ""

        IdTextBox.Text = x.Id

        NameTextBox.Text = x.Name
        UrlTextBox.Text = x.Url
        SecureUrlTextBox.Text = x.SecureUrl
        HostsTextBox.Text = x.Hosts
        chkSSL.Checked = x.SslEnabled
        DisplayOrderTextBox.Text = x.DisplayOrder

        txtCompanyVAT.Text = x.CompanyVat
        txtCompanyName.Text = x.CompanyName
        txtCompanyPhone.Text = x.CompanyPhoneNumber
        txtCompanyAddress.Text = x.CompanyAddress

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SetTreeview()
    End Sub


    Public Function SetImageNameForVariant(ByVal f As String)
        SetImageNameForVariant = SetImageName(f)
    End Function
    ''' <summary>
    ''' Left-pads f with zeros to seven characters and appends "_0.jpeg"; for example, "42" becomes
    ''' "0000042_0.jpeg". Input of seven or more characters is used unpadded. The return type is
    ''' Object because no As clause is given.
    ''' </summary>
    Public Function SetImageName(ByVal f As String)
        If Len(f) = 1 Then
            SetImageName = "000000" & f & "_0.jpeg"
        ElseIf Len(f) = 2 Then
            SetImageName = "00000" & f & "_0.jpeg"
        ElseIf Len(f) = 3 Then
            SetImageName = "0000" & f & "_0.jpeg"
        ElseIf Len(f) = 4 Then
            SetImageName = "000" & f & "_0.jpeg"
        ElseIf Len(f) = 5 Then
            SetImageName = "00" & f & "_0.jpeg"
        ElseIf Len(f) = 6 Then
            SetImageName = "0" & f & "_0.jpeg"
        Else
            SetImageName = f & "_0.jpeg"
        End If
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Both checks run before the flag is tested, so the user sees a message for each failing
        ' field, but nothing is saved if either one failed.
        Dim lblDisplayOrderError As Boolean = False ' check if there is any error before saving
        If Not IsNumeric(DisplayOrderTextBox.Text) Then
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "Manufacturers", "lblm1", ""))
            lblDisplayOrderError = True
        End If
        If Len(NameTextBox.Text) = 0 Then
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "Manufacturers", "lblm2", "")) 'Please enter a name for this manufacturer
            lblDisplayOrderError = True
        End If

        If Not lblDisplayOrderError Then
            ' A numeric lblPID means an existing store is loaded, so it is fetched again and
            ' overwritten. Otherwise a new Store is built.
            If IsNumeric(lblPID.Text) Then
                Dim t As Store = svcStore.GetStoreById(lblPID.Text)

                t.Name = NameTextBox.Text
                t.Url = UrlTextBox.Text
                t.SecureUrl = SecureUrlTextBox.Text
                t.Hosts = HostsTextBox.Text
                t.SslEnabled = chkSSL.Checked

                t.CompanyAddress = txtCompanyAddress.Text
                t.CompanyName = txtCompanyName.Text
                t.CompanyPhoneNumber = txtCompanyPhone.Text
                t.CompanyVat = txtCompanyVAT.Text


                Try
                    ' CInt sits inside the Try because IsNumeric also accepts values CInt changes
                    ' or rejects. For example, "2.5" rounds to 2, and "3000000000" overflows
                    ' Integer and throws, which the Catch reports in lblConfirm.
                    t.DisplayOrder = CInt(DisplayOrderTextBox.Text)
                    svcStore.UpdateStore(t)
                    lblConfirm.Text = "Changes Were Saved Sucessfully"
                    SetTreeview()
                Catch ex As Exception
                    lblConfirm.Text = "Error - Message is " & ex.Message
                End Try

            Else
                Dim t As New Store
                t.Name = NameTextBox.Text
                t.Url = UrlTextBox.Text
                t.SecureUrl = SecureUrlTextBox.Text
                t.Hosts = HostsTextBox.Text
                t.SslEnabled = chkSSL.Checked
                t.CompanyAddress = txtCompanyAddress.Text
                t.CompanyName = txtCompanyName.Text
                t.CompanyPhoneNumber = txtCompanyPhone.Text
                t.CompanyVat = txtCompanyVAT.Text


                Try
                    t.DisplayOrder = CInt(DisplayOrderTextBox.Text)
                    ' The value InsertStore returns goes into lblPID. If it is numeric,
                    ' SetTreeview selects the new node and the next save updates this record
                    ' instead of inserting another.
                    lblPID.Text = svcStore.InsertStore(t)
                    lblConfirm.Text = "Record Was Added Sucessfully"
                    SetTreeview()
                Catch ex As Exception
                    lblConfirm.Text = "Error - Message is " & ex.Message
                End Try

            End If ' if lblpid is numeric
        End If ' if lblDsiplayOrder error

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If IsNumeric(lblPID.Text) Then
            Try
                svcStore.DeleteStore(CInt(lblPID.Text))
                ' Only the selected node is removed locally; the tree is not reloaded from the
                ' service.
                tvstore.SelectedNode.Remove()
                ClearFields()
            Catch ex As Exception
                lblConfirm.Text = "Error - Message is " & ex.Message
            End Try

        Else
            lblConfirm.Text = "Nothing to Delete.  Select a store."
        End If
    End Sub
    Public Sub ClearFields()
        lblPID.Text = ""

        IdTextBox.Text = ""
        NameTextBox.Text = ""

        UrlTextBox.Text = ""
        SecureUrlTextBox.Text = ""
        HostsTextBox.Text = ""
        chkSSL.Checked = False
        ' The integer 1 converts to "1", so a new record passes the numeric DisplayOrder check by
        ' default.
        DisplayOrderTextBox.Text = 1
        lblConfirm.Text = ""
        ' With lblPID empty and no node selected, the next save takes the insert branch.
        tvstore.SelectedNode = Nothing

        txtCompanyVAT.Text = ""
        txtCompanyName.Text = ""
        txtCompanyPhone.Text = ""
        txtCompanyAddress.Text = ""

    End Sub

    ''' <summary>
    ''' Resets the form so that the next save creates a new store.
    ''' </summary>
    Private Sub RadButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton1.Click
        ClearFields()


    End Sub

End Class
