' Stands in for Telerik UI for WinForms (Telerik.WinControls): the simple Rad* controls, RadForm, RadMessageBox,
' themes and the small shared types, each built on its plain WinForms counterpart.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace Telerik.WinControls

    ''' <summary>
    ''' Each Rad control here is its plain WinForms base plus RootElement and ThemeName properties
    ''' that nothing in this file reads, so themes and element sizes change nothing. Their BeginInit
    ''' and EndInit bodies are empty, except in RadSpinEditor, where they forward to NumericUpDown.
    ''' Only the HTML text stripping, clamped values, the empty date, the browse button and the grid
    ''' export add behaviour of their own.
    ''' </summary>
    Public Enum ElementVisibility
        Visible
        Hidden
        Collapsed
    End Enum

    Public Enum RadMessageIcon
        None
        Info
        Question
        Exclamation
        [Error]
    End Enum

    Public Enum RadAutoSizeMode
        [Default]
        WrapAroundChildren
        FitToAvailableSize
    End Enum

    ''' <summary>The element tree root every Rad control exposes; designers set its sizes, which change nothing here.</summary>
    Public Class RootRadElement
        Public Property MinSize As Size
        Public Property MaxSize As Size
        Public Property Padding As Padding
        Public Property StretchVertically As Boolean
        Public Property ApplyShapeToControl As Boolean
        Public Property AutoSizeMode As RadAutoSizeMode
    End Class

    Public Class RadProperty
        Public ReadOnly Property Name As String
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class RadPropertyChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property [Property] As RadProperty
        Public Sub New(p As RadProperty)
            [Property] = p
        End Sub
    End Class

    Public NotInheritable Class ThemeResolutionService
        ''' <summary>
        ''' Only stores the name. Unlike Telerik, where setting it restyles controls that have no
        ''' ThemeName of their own, nothing here applies it.
        ''' </summary>
        Public Shared Property ApplicationThemeName As String
    End Class

    ''' <summary>Message boxes of the Telerik shapes, shown with the plain MessageBox.</summary>
    Public NotInheritable Class RadMessageBox
        ''' <summary>
        ''' Does nothing, so message boxes keep the system look whatever theme is named. Telerik
        ''' applies that theme to later message boxes.
        ''' </summary>
        Public Shared Sub SetThemeName(themeName As String)
        End Sub

        Public Shared Function Show(text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As RadMessageIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, ToIcon(icon))
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As RadMessageIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, ToIcon(icon))
        End Function

        Private Shared Function ToIcon(icon As RadMessageIcon) As MessageBoxIcon
            Select Case icon
                Case RadMessageIcon.Info : Return MessageBoxIcon.Information
                Case RadMessageIcon.Question : Return MessageBoxIcon.Question
                Case RadMessageIcon.Exclamation : Return MessageBoxIcon.Exclamation
                Case RadMessageIcon.Error : Return MessageBoxIcon.Error
                Case Else : Return MessageBoxIcon.None
            End Select
        End Function
    End Class

    Friend Module RadText
        ''' <summary>Telerik shows "&lt;html&gt;" text as markup; here the tags go and line breaks stay.</summary>
        Function Plain(text As String) As String
            If text Is Nothing OrElse Not text.TrimStart().StartsWith("<html>", StringComparison.OrdinalIgnoreCase) Then Return text
            Dim s = Regex.Replace(text, "<br\s*/?>", vbCrLf, RegexOptions.IgnoreCase)
            Return System.Net.WebUtility.HtmlDecode(Regex.Replace(s, "<[^>]*>", ""))
        End Function
    End Module

End Namespace

Namespace Telerik.WinControls.Themes

    Public Class Office2010BlueTheme
        Inherits Component
        ''' <summary>
        ''' Empty here, as in the Silver and Black themes below, so no theme is loaded. In Telerik
        ''' this call loads the theme so that it can be applied by name.
        ''' </summary>
        Public Sub DeserializeTheme()
        End Sub
    End Class

    Public Class Office2010SilverTheme
        Inherits Component
        Public Sub DeserializeTheme()
        End Sub
    End Class

    Public Class Office2010BlackTheme
        Inherits Component
        Public Sub DeserializeTheme()
        End Sub
    End Class

End Namespace

Namespace Telerik.Data
    Public Class ProgressEventArgs
        Inherits EventArgs
        Public ReadOnly Property ProgressValue As Integer
        Public Sub New(value As Integer)
            ProgressValue = value
        End Sub
    End Class
End Namespace

Namespace Telerik.WinControls.UI

    Public Class RadForm
        Inherits Form
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadButton
        Inherits Button
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadLabel
        Inherits Label
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Property AutoScroll As Boolean
        Public Property TextImageRelation As TextImageRelation
        Public Sub New()
            AutoSize = True
        End Sub
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = Plain(value)
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBox
        Inherits TextBox
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBoxControl
        Inherits RadTextBox
    End Class

    Public Class StateChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class RadCheckBox
        Inherits CheckBox
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Property TextWrap As Boolean
        ''' <summary>
        ''' The arguments carry no state. Telerik's StateChangedEventArgs reports the new
        ''' ToggleState, so a handler here has to read Checked or CheckState from the sender
        ''' instead.
        ''' </summary>
        Public Event ToggleStateChanged(sender As Object, e As StateChangedEventArgs)
        Public Sub New()
            AutoSize = True
        End Sub
        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs())
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadPanel
        Inherits Panel
        Implements ISupportInitialize
        Private _align As ContentAlignment = ContentAlignment.MiddleLeft
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub
        Public Property TextAlignment As ContentAlignment
            Get
                Return _align
            End Get
            Set(value As ContentAlignment)
                _align = value
                Invalidate()
            End Set
        End Property
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = Plain(value)
                Invalidate()
            End Set
        End Property
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If String.IsNullOrEmpty(Text) Then Return
            Dim flags = TextFormatFlags.WordBreak
            Select Case _align
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter : flags = flags Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : flags = flags Or TextFormatFlags.Right
            End Select
            Select Case _align
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight : flags = flags Or TextFormatFlags.VerticalCenter
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : flags = flags Or TextFormatFlags.Bottom
            End Select
            TextRenderer.DrawText(e.Graphics, Text, Font, DisplayRectangle, ForeColor, flags)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadGroupBox
        Inherits GroupBox
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
    End Class

    Public Class RadSpinEditor
        Inherits NumericUpDown
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        ''' <summary>Out-of-range values are clamped to Minimum..Maximum instead of throwing.</summary>
        Public Shadows Property Value As Decimal
            Get
                Return MyBase.Value
            End Get
            Set(value As Decimal)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property
        Public Shadows Sub BeginInit() Implements ISupportInitialize.BeginInit
            MyBase.BeginInit()
        End Sub
        Public Shadows Sub EndInit() Implements ISupportInitialize.EndInit
            MyBase.EndInit()
        End Sub
    End Class

    Public Class RadProgressBar
        Inherits ProgressBar
        Implements ISupportInitialize
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Property Value1 As Integer
            Get
                Return Value
            End Get
            Set(v As Integer)
                Value = Math.Max(Minimum, Math.Min(Maximum, v))
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadDateTimePicker
        Inherits DateTimePicker
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        ''' <summary>Shows an empty box (Value stays a date) until a date is set again.</summary>
        Public Sub SetToNullValue()
            Format = DateTimePickerFormat.Custom
            CustomFormat = " "
        End Sub
        Protected Overrides Sub OnValueChanged(e As EventArgs)
            If Format = DateTimePickerFormat.Custom AndAlso CustomFormat = " " Then Format = DateTimePickerFormat.Long
            MyBase.OnValueChanged(e)
        End Sub
    End Class

    ''' <summary>A folder path box with a browse button.</summary>
    Public Class RadBrowseEditor
        Inherits TextBox
        Public ReadOnly Property RootElement As New RootRadElement
        Public Property ThemeName As String
        Public Sub New()
            ' The button always opens a folder dialog. Telerik's browse editor opens a file dialog
            ' unless its DialogType is changed.
            Dim b As New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 24, .Cursor = Cursors.Default}
            AddHandler b.Click, Sub()
                                    Using d As New FolderBrowserDialog With {.SelectedPath = Text}
                                        If d.ShowDialog(FindForm()) = DialogResult.OK Then Text = d.SelectedPath
                                    End Using
                                End Sub
            Controls.Add(b)
        End Sub
        Public Property Value As String
            Get
                Return Text
            End Get
            Set(v As String)
                Text = v
            End Set
        End Property
    End Class

    ''' <summary>A designer-made menu item that is never attached to a menu.</summary>
    Public Class RadMenuItem
        Public Property AccessibleDescription As String
        Public Property AccessibleName As String
        Public Property AngleTransform As Single
        Public Property Name As String
        Public Property Text As String
        Public Property Visibility As ElementVisibility
    End Class

End Namespace

Namespace Telerik.WinControls.UI.Export

    Public Enum SummariesOption
        ExportAll
        ExportOnlyTop
        ExportOnlyBottom
        DoNotExport
    End Enum

    Public Enum ExcelMaxRows
        _65536
        _1048576
    End Enum

    ''' <summary>Writes the grid's visible columns and rows as an Excel 2003 XML workbook.</summary>
    Public Class ExportToExcelML
        Private ReadOnly _grid As RadGridView
        Public Property SheetName As String = "Sheet1"
        Public Property SummariesExportOption As SummariesOption
        Public Property SheetMaxRows As ExcelMaxRows
        Public Property ExportVisualSettings As Boolean
        Public Sub New(grid As RadGridView)
            _grid = grid
        End Sub
        ''' <summary>
        ''' RunExport reads none of SummariesExportOption, SheetMaxRows or ExportVisualSettings,
        ''' which Telerik's exporter honours. Every row goes to one sheet, every cell is typed
        ''' String, and no styles or summaries are written.
        ''' </summary>
        Public Sub RunExport(fileName As String)
            Dim enc = Function(o As Object) System.Security.SecurityElement.Escape(If(o Is Nothing, "", o.ToString()))
            Dim cols = _grid.Columns.Where(Function(c) c.IsVisible).ToList()
            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine("<?xml version=""1.0""?><Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
            sb.AppendLine("<Worksheet ss:Name=""" & enc(SheetName) & """><Table>")
            sb.Append("<Row>")
            For Each c In cols
                sb.Append("<Cell><Data ss:Type=""String"">" & enc(c.HeaderText) & "</Data></Cell>")
            Next
            sb.AppendLine("</Row>")
            For Each r In _grid.Rows
                sb.Append("<Row>")
                For Each c In cols
                    sb.Append("<Cell><Data ss:Type=""String"">" & enc(r.Cells(c.Index).Value) & "</Data></Cell>")
                Next
                sb.AppendLine("</Row>")
            Next
            sb.AppendLine("</Table></Worksheet></Workbook>")
            IO.File.WriteAllText(fileName, sb.ToString())
        End Sub
    End Class

End Namespace
