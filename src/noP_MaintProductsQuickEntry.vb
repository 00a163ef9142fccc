' Partial declaration of a form derived from frmCommon that lists its designer-created controls
' for a gift card override amount, mark-as-new dates, base price and returnability, plus private
' fields for a common helper, a category list and held base-price values. Option Strict Off
' permits late binding and implicit narrowing conversions throughout this file.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.io
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.xml
Imports System.Timers
Imports System.Threading
Imports QuaneRex.BAL
Imports QuaneRex.DAL
Imports VM.xPort.Ds2xl
Imports VM.xPort.ExcelClient
Imports System.Data.SqlServerCe
Imports TreeViewMS

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class noP_MaintProductsQuickEntry
    Inherits frmCommon

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses, and Friend
    ''' makes them reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents gvAttr As Telerik.WinControls.UI.MasterGridViewTemplate
    Friend WithEvents lblOverrideAmt As System.Windows.Forms.Label
    Friend WithEvents txtOverrideGiftCardAmt As System.Windows.Forms.TextBox
    Friend WithEvents chkMarkAsNew As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' Start and end pickers that sit beside chkMarkAsNew, each with its own label declared below.
    ''' </summary>
    Friend WithEvents dtMarkAsNewStart As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents dtMarkAsNewEnd As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents RadGroupBox9 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents lblMarkAsNewEnd As System.Windows.Forms.Label
    Friend WithEvents lblMarkAsNewStart As System.Windows.Forms.Label
    Friend WithEvents pgMisc As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadGroupBox8 As Telerik.WinControls.UI.RadGroupBox
    ''' <summary>
    ''' The base-price inputs are plain text boxes and combo boxes, so any amount read from them
    ''' starts as text and has to be converted.
    ''' </summary>
    Friend WithEvents txtBasePriceBaseAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtBasePrice As System.Windows.Forms.TextBox
    Friend WithEvents ddBasePriceBaseUnit As System.Windows.Forms.ComboBox
    Friend WithEvents ddBasePriceUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkIsBasePriceEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents NotReturnableCheckBox As System.Windows.Forms.CheckBox

#Region "Global Declaration"
    Private gblMediaStoreInDb As Boolean
    Private objCommon As clsCommon


    ''' <summary>
    ''' Dim at class level declares a Private field.
    ''' </summary>
    Dim gblCategoryTable As List(Of Category)
    Dim demoThread As System.Threading.Thread


#End Region

#Region "Global Variables"


    ''' <summary>
    ''' Base-price values held apart from the controls: a Boolean flag, Decimal amounts and Integer
    ''' unit ids, matching the checkbox, text boxes and combo boxes of the base-price group.
    ''' </summary>
    Dim tmpBasepriceEnabled As Boolean
    Dim tmpBasepriceAmount As Decimal
    Dim tmpBasepriceUnitId As Integer
    Dim tmpBasepriceBaseAmount As Decimal
    Dim tmpBasepriceBaseUnitId As Integer
#End Region

End Class
