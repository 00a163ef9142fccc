''' <summary>
''' Fills the about form, when it loads, with branding text looked up through ClsLanguages under
''' code "998", with the product and order numbers read from a clsLicMgr instance, and with a logo
''' loaded from the program folder. The logo bitmap is kept in mLogo so that the Disposed handler
''' can release it, and the button closes the form.
''' </summary>
Public NotInheritable Class noP_About

    Dim lm As clsLicMgr = New clsLicMgr()
    ''' <summary>
    ''' Holds the logo bitmap shown in PictureBox1. The form owns it and frees it in
    ''' noP_About_Disposed.
    ''' </summary>
    Private mLogo As System.Drawing.Bitmap


    Private Sub noP_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim FileName As String
        Dim ProdNumber As String = ""
        Dim OrderNumber As String = ""

        Dim ProdNameLong As String = ClsLanguages.GetControlText("998", "Brand", "Brand", "ProdNameLong", "")
        Text = String.Format("About {0}", ProdNameLong)
        lm.ReadLicenseForKey("Stores")
        lm.ReadLicenseForKey("nopCVersion")
        ProdNumber = lm.ReadLicenseForKey("ProductNo")
        OrderNumber = lm.ReadLicenseForKey("OrderNo")


        txtprodKey.Text = ProdNumber
        txtorder.Text = OrderNumber

        txtEmailSales.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "SalesEmail", "")
        txtEmailSupport.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "SupportEmail", "")
        txtPhone1.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "Phone1", "")

        txtEmailSales.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "SalesEmail", "")

        txtProdnameLong.Text = ProdNameLong
        txtURL.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "URL", "")
        txtnopcversion.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "nopCVersion", "")

        ' Takes the version from the application's assembly information, not from the branding
        ' text.
        txtappversion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString())


        'set the logo image
        FileName = ClsLanguages.GetControlText(CStr(998), "Brand", "Brand", "LogoName", "")
        Dim AppPath As String = AppDomain.CurrentDomain.BaseDirectory


        Try
            Dim img1 As System.Drawing.Bitmap

            ' BaseDirectory normally ends with a path separator, so FileName is read as a file
            ' inside the program folder. The file is copied into memory and closed at once.
            Using src As New Bitmap(AppPath & FileName)
                img1 = New Bitmap(src)
            End Using


            PictureBox1.Image = img1
            ' Frees any bitmap left from an earlier load before keeping the new one, so a replaced
            ' image is not left undisposed.
            If mLogo IsNot Nothing Then mLogo.Dispose()
            mLogo = img1

        Catch ex As Exception
            ' Any failure while loading the logo shows this message in the current language. The
            ' text fields above are already filled, so the form still opens without a logo.
            MsgBox(ClsLanguages.GetControlText(frmMDI.LanguageCode, "System.Message", "msg", "NoImage", ""))
        End Try

    End Sub

    Private Sub noP_About_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Clears the field after freeing the bitmap, so a later call does not dispose it a second
        ' time.
        If mLogo IsNot Nothing Then mLogo.Dispose()
        mLogo = Nothing
    End Sub

    Private Sub RadButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton1.Click
        Me.Close()
    End Sub



End Class
