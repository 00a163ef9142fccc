' This form edits branding settings such as contact emails and phones, product names, URL, logo
' name and theme, each stored under the keys "998", "Brand", "Brand" plus a field name. On load it
' fills the theme list and then reads each value through ClsLanguages.GetControlText into its
' control. The button writes each control's text back through getall.LoadARow under the same keys.
' Picking a theme in the drop-down applies it to the whole application straight away.
Imports System.Windows.Forms
Imports Telerik.WinControls.UI.Data


Public Class frmBrand
  Private Sub frmBrand_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' The label stays hidden until a save is attempted in btn_Click.
    Me.lblConfirmation.Visible = False
    GetTheme()
    GetData()
  End Sub


  Private Sub GetTheme()
    ' Each item here is a name that determineThemeName recognises; "Metro" is shown in place of
    ' the internal "TelerikMetro".
    ddTheme.Items.Add("Breeze")
    ddTheme.Items.Add("Desert")
    ddTheme.Items.Add("Office2010Silver")
    ddTheme.Items.Add("Office2010Blue")
    ddTheme.Items.Add("Office2010Black")
    ddTheme.Items.Add("Metro")
  End Sub
  Private Sub GetData()
    Me.txtEmailSales.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "SalesEmail", "")
    Me.txtEmailSupport.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "SupportEmail", "")
    Me.txtPhone1.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "Phone1", "")
    Me.txtPhone2.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "Phone2", "")
    Me.txtEmailSales.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "SalesEmail", "")
    Me.txtProdName.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "ProdName", "")
    Me.txtProdnameLong.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "ProdNameLong", "")
    Me.txtURL.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "URL", "")
    Me.txtLogo.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "LogoName", "")
    ddTheme.Text = ClsLanguages.GetControlText("998", "Brand", "Brand", "ThemeName", "")
  End Sub

  Private Sub btn_Click(sender As Object, e As EventArgs) Handles btn.Click
    ' The label is shown before the writes. On success it keeps its existing text, and on failure
    ' the catch replaces that text with the error.
    Me.lblConfirmation.Visible = True
    Try
      getall.LoadARow("998", "Brand", "Brand", "SalesEmail", Me.txtEmailSales.Text)
      getall.LoadARow("998", "Brand", "Brand", "SupportEmail", Me.txtEmailSupport.Text)
      getall.LoadARow("998", "Brand", "Brand", "Phone1", Me.txtPhone1.Text)
      getall.LoadARow("998", "Brand", "Brand", "Phone2", Me.txtPhone2.Text)
      getall.LoadARow("998", "Brand", "Brand", "SalesEmail", Me.txtEmailSales.Text)
      getall.LoadARow("998", "Brand", "Brand", "ProdName", Me.txtProdName.Text)
      getall.LoadARow("998", "Brand", "Brand", "ProdNameLong", Me.txtProdnameLong.Text)
      getall.LoadARow("998", "Brand", "Brand", "URL", Me.txtURL.Text)
      getall.LoadARow("998", "Brand", "Brand", "LogoName", Me.txtLogo.Text)
      getall.LoadARow("998", "Brand", "Brand", "ThemeName", ddTheme.Text)
    Catch ex As Exception
      ' The inner exception is shown when there is one. Rows saved before the failing call stay
      ' saved, because each row is written by a separate call.
      Me.lblConfirmation.Text = If(ex.InnerException, ex).ToString()
    End Try
  End Sub

  Private Sub ddTheme_SelectedIndexChanged(sender As System.Object, e As PositionChangedEventArgs) Handles ddTheme.SelectedIndexChanged
    ' An Office2010Silver theme is deserialized on every selection change, whichever item was
    ' chosen.
    Dim Tp As Telerik.WinControls.Themes.Office2010SilverTheme = New Telerik.WinControls.Themes.Office2010SilverTheme()
    Tp.DeserializeTheme()
    ' For example, selecting "Metro" sets the application theme to "TelerikMetro".
    Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = determineThemeName(ddTheme.SelectedText)

  End Sub

  ''' <summary>
  ''' Only "Metro" is renamed. Text that matches no branch, including empty text, returns "".
  ''' </summary>
  Public Function determineThemeName(myTheme As String) As String
    Dim themeName As String = ""
    If myTheme = "Aqua" Then
      themeName = "Aqua"
    ElseIf myTheme = "Breeze" Then
      themeName = "Breeze"
    ElseIf myTheme = "Desert" Then
      themeName = "Desert"
    ElseIf myTheme = "Office2007Silver" Then
      themeName = "Office2007Silver"
    ElseIf myTheme = "Office2010Silver" Then
      themeName = "Office2010Silver"
    ElseIf myTheme = "Office2010Blue" Then
      themeName = "Office2010Blue"
    ElseIf myTheme = "Office2010Black" Then
      themeName = "Office2010Black"
    ElseIf myTheme = "Metro" Then
      themeName = "TelerikMetro"
    ElseIf myTheme = "Windows7" Then
      themeName = "Windows7"
    End If
    Return themeName
  End Function
End Class
