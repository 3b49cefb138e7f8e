' Stand-in for the report engine (Crystal Reports): a viewer that lists what the report was given.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports WinForms = System.Windows.Forms

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' Shows a report plainly in a scrollable page: the title (ResourceName, else the class name),
    ''' each declared parameter as caption and value (blank when never set), then every DataTable of
    ''' the report's DataSet as rows, with Byte() columns drawn as pictures. Nothing else is shown.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits WinForms.UserControl

        Private Const MaxGridHeight As Integer = 30000
        Private Shared ReadOnly MinimumFormSize As New Size(640, 480)
        Private Shared ReadOnly UsableFormSize As New Size(900, 700)

        Private ReadOnly _page As WinForms.Panel
        Private ReadOnly _content As WinForms.TableLayoutPanel
        Private ReadOnly _images As New List(Of Image)
        Private _reportSource As Object
        Private _activeViewIndex As Integer = -1
        Private _selectionFormula As String = ""
        Private _viewTimeSelectionFormula As String = ""

        Public Sub New()
            Me.Dock = WinForms.DockStyle.Fill
            ' The page holds only the shown report, with no toolbar, group tree or page
            ' navigation, unlike the Crystal Reports viewer, which shows a toolbar and group tree
            ' by default.
            _page = New WinForms.Panel With {
                .Dock = WinForms.DockStyle.Fill,
                .AutoScroll = True,
                .BackColor = SystemColors.Window}
            _content = New WinForms.TableLayoutPanel With {
                .Dock = WinForms.DockStyle.Top,
                .AutoSize = True,
                .AutoSizeMode = WinForms.AutoSizeMode.GrowAndShrink,
                .ColumnCount = 1,
                .RowCount = 0,
                .Padding = New WinForms.Padding(8)}
            _content.ColumnStyles.Add(New WinForms.ColumnStyle(WinForms.SizeType.Percent, 100.0F))
            _page.Controls.Add(_content)
            Me.Controls.Add(_page)
        End Sub

        ''' <summary>
        ''' The report to show: a ReportDocument, or an ICachedReport whose CreateReport is shown.
        ''' Anything else shows an empty page. The page is built when this is set.
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(value As Object)
                _reportSource = value
                ' A file path string gives an empty page here, unlike Crystal Reports, whose
                ' viewer loads the report file named by a string ReportSource.
                ShowReport(ReportOf(value))
            End Set
        End Property

        ''' <summary>Kept only; there is a single view.</summary>
        Public Property ActiveViewIndex As Integer
            Get
                Return _activeViewIndex
            End Get
            Set(value As Integer)
                _activeViewIndex = value
            End Set
        End Property

        ''' <summary>Kept only; rows are never filtered.</summary>
        Public Property SelectionFormula As String
            Get
                Return _selectionFormula
            End Get
            Set(value As String)
                _selectionFormula = value
            End Set
        End Property

        ''' <summary>Kept only; rows are never filtered.</summary>
        Public Property ViewTimeSelectionFormula As String
            Get
                Return _viewTimeSelectionFormula
            End Get
            Set(value As String)
                _viewTimeSelectionFormula = value
            End Set
        End Property

        ''' <summary>A form too small to read a report in (no layout resources) is enlarged.</summary>
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            Dim form As WinForms.Form = TryCast(Me.Parent, WinForms.Form)
            ' The Crystal Reports viewer leaves its parent form's size alone; this stub grows a
            ' form narrower than 640 or shorter than 480 to at least 900 by 700 in both
            ' directions, capped at the primary screen's working area.
            If form Is Nothing Then Return
            If form.Width >= MinimumFormSize.Width AndAlso form.Height >= MinimumFormSize.Height Then Return
            Dim width As Integer = Math.Max(form.Width, UsableFormSize.Width)
            Dim height As Integer = Math.Max(form.Height, UsableFormSize.Height)
            Dim screen As WinForms.Screen = WinForms.Screen.PrimaryScreen
            If screen IsNot Nothing Then
                width = Math.Min(width, screen.WorkingArea.Width)
                height = Math.Min(height, screen.WorkingArea.Height)
            End If
            form.Size = New Size(width, height)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then DisposeImages()
            MyBase.Dispose(disposing)
        End Sub

        Private Shared Function ReportOf(source As Object) As ReportDocument
            Dim document As ReportDocument = TryCast(source, ReportDocument)
            If document IsNot Nothing Then Return document
            Dim cached As ICachedReport = TryCast(source, ICachedReport)
            If cached IsNot Nothing Then Return cached.CreateReport()
            Return Nothing
        End Function

        Private Sub ShowReport(document As ReportDocument)
            _content.SuspendLayout()
            Try
                ClearPage()
                If document Is Nothing Then Return
                AddToPage(TitleLabel(TitleOf(document)))
                AddParameters(document)
                If document.DataSource IsNot Nothing Then
                    For Each table As DataTable In document.DataSource.Tables
                        AddTable(table)
                    Next
                End If
            Finally
                _content.ResumeLayout(True)
            End Try
        End Sub

        Private Shared Function TitleOf(document As ReportDocument) As String
            Dim generated As ReportClass = TryCast(document, ReportClass)
            If generated IsNot Nothing AndAlso Not String.IsNullOrEmpty(generated.ResourceName) Then
                Return generated.ResourceName
            End If
            Return document.GetType().Name
        End Function

        ''' <summary>Declared parameters in order, then any set under a name the report does not declare.</summary>
        Private Sub AddParameters(document As ReportDocument)
            Dim names As New List(Of String)(document.DeclaredParameterNames)
            Dim known As New HashSet(Of String)(names, StringComparer.OrdinalIgnoreCase)
            For Each name As String In document.SetParameterNames
                If known.Add(name) Then names.Add(name)
            Next
            If names.Count = 0 Then Return
            Dim values As IReadOnlyDictionary(Of String, Object) = document.ParameterValues
            Dim rows As New List(Of String())
            For Each name As String In names
                ' A parameter that was never set is shown with a blank value; the Crystal Reports
                ' viewer instead prompts the user for missing parameter values.
                Dim value As Object = Nothing
                values.TryGetValue(name, value)
                rows.Add(New String() {name, TextOf(value)})
            Next
            AddToPage(Grid(New String() {"", ""}, rows, False))
        End Sub

        Private Sub AddTable(table As DataTable)
            AddToPage(CaptionLabel(table.TableName))
            Dim textColumns As New List(Of DataColumn)
            Dim imageColumns As New List(Of DataColumn)
            For Each column As DataColumn In table.Columns
                If column.DataType Is GetType(Byte()) Then
                    imageColumns.Add(column)
                Else
                    textColumns.Add(column)
                End If
            Next
            If textColumns.Count > 0 Then
                Dim headers As New List(Of String)
                For Each column As DataColumn In textColumns
                    headers.Add(column.Caption)
                Next
                Dim rows As New List(Of String())
                For Each row As DataRow In table.Rows
                    If row.RowState = DataRowState.Deleted Then Continue For
                    Dim cells(textColumns.Count - 1) As String
                    For i As Integer = 0 To textColumns.Count - 1
                        cells(i) = TextOf(row(textColumns(i)))
                    Next
                    rows.Add(cells)
                Next
                AddToPage(Grid(headers.ToArray(), rows, True))
            End If
            For Each row As DataRow In table.Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                For Each column As DataColumn In imageColumns
                    Dim picture As Image = ImageOf(row(column))
                    If picture IsNot Nothing Then AddToPage(PictureOf(picture))
                Next
            Next
        End Sub

        Private Shared Function TextOf(value As Object) As String
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Decodes image bytes; anything that is not a readable image gives Nothing.</summary>
        Private Function ImageOf(value As Object) As Image
            Dim bytes As Byte() = TryCast(value, Byte())
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            Try
                Using stream As New MemoryStream(bytes)
                    Using decoded As Image = Image.FromStream(stream)
                        Dim copy As New Bitmap(decoded)
                        _images.Add(copy)
                        Return copy
                    End Using
                End Using
            Catch ex As ArgumentException
                Return Nothing
            Catch ex As ExternalException
                Return Nothing
            End Try
        End Function

        Private Shared Function TitleLabel(text As String) As WinForms.Label
            Dim label As New WinForms.Label With {
                .Text = text,
                .AutoSize = True,
                .UseMnemonic = False,
                .Margin = New WinForms.Padding(0, 0, 0, 8)}
            label.Font = New Font(label.Font.FontFamily, 14.0F, FontStyle.Bold)
            Return label
        End Function

        Private Shared Function CaptionLabel(text As String) As WinForms.Label
            Dim label As New WinForms.Label With {
                .Text = text,
                .AutoSize = True,
                .UseMnemonic = False,
                .Margin = New WinForms.Padding(0, 8, 0, 2)}
            label.Font = New Font(label.Font, FontStyle.Bold)
            Return label
        End Function

        ''' <summary>A read-only grid as tall as its rows, stretched to the page width.</summary>
        Private Shared Function Grid(headers As String(), rows As List(Of String()), showHeaders As Boolean) As WinForms.DataGridView
            Dim view As New WinForms.DataGridView With {
                .ReadOnly = True,
                .AllowUserToAddRows = False,
                .AllowUserToDeleteRows = False,
                .AllowUserToResizeRows = False,
                .AllowUserToOrderColumns = False,
                .RowHeadersVisible = False,
                .ColumnHeadersVisible = showHeaders,
                .ColumnHeadersHeightSizeMode = WinForms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing,
                .AutoSizeRowsMode = WinForms.DataGridViewAutoSizeRowsMode.None,
                .AutoSizeColumnsMode = WinForms.DataGridViewAutoSizeColumnsMode.Fill,
                .ScrollBars = WinForms.ScrollBars.None,
                .BackgroundColor = SystemColors.Window,
                .BorderStyle = WinForms.BorderStyle.FixedSingle,
                .Anchor = WinForms.AnchorStyles.Left Or WinForms.AnchorStyles.Right Or WinForms.AnchorStyles.Top,
                .Margin = New WinForms.Padding(0, 2, 0, 6)}
            view.DefaultCellStyle.SelectionBackColor = view.DefaultCellStyle.BackColor
            view.DefaultCellStyle.SelectionForeColor = view.DefaultCellStyle.ForeColor
            For Each header As String In headers
                view.Columns.Add(New WinForms.DataGridViewTextBoxColumn With {
                    .HeaderText = header,
                    .SortMode = WinForms.DataGridViewColumnSortMode.NotSortable})
            Next
            For Each cells As String() In rows
                view.Rows.Add(CType(cells, Object()))
            Next
            Dim height As Integer = If(showHeaders, view.ColumnHeadersHeight, 0) + 2
            For Each row As WinForms.DataGridViewRow In view.Rows
                height += row.Height
            Next
            If height > MaxGridHeight Then
                height = MaxGridHeight
                view.ScrollBars = WinForms.ScrollBars.Vertical
            End If
            view.Height = height
            Return view
        End Function

        Private Shared Function PictureOf(picture As Image) As WinForms.PictureBox
            Return New WinForms.PictureBox With {
                .Image = picture,
                .SizeMode = WinForms.PictureBoxSizeMode.Zoom,
                .Height = picture.Height,
                .Anchor = WinForms.AnchorStyles.Left Or WinForms.AnchorStyles.Right Or WinForms.AnchorStyles.Top,
                .Margin = New WinForms.Padding(0, 2, 0, 6)}
        End Function

        Private Sub AddToPage(control As WinForms.Control)
            _content.RowCount += 1
            _content.RowStyles.Add(New WinForms.RowStyle(WinForms.SizeType.AutoSize))
            _content.Controls.Add(control, 0, _content.RowCount - 1)
        End Sub

        Private Sub ClearPage()
            Dim old As New List(Of WinForms.Control)
            For Each control As WinForms.Control In _content.Controls
                old.Add(control)
            Next
            _content.Controls.Clear()
            _content.RowStyles.Clear()
            _content.RowCount = 0
            For Each control As WinForms.Control In old
                control.Dispose()
            Next
            DisposeImages()
        End Sub

        Private Sub DisposeImages()
            For Each picture As Image In _images
                picture.Dispose()
            Next
            _images.Clear()
        End Sub

    End Class

End Namespace
