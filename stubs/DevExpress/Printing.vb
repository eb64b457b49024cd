' Stand-in for DevExpress.XtraPrinting and DevExpress.XtraPrintingLinks: printing system, export options,
' printable links over grids and page headers. ExportToXlsx writes a real .xlsx (Open XML SDK): one sheet per
' link (or all grids on one sheet), each grid's visible columns with their captions as the header row and its
' rows; sheet names come from the XlSheetCreated handlers.
Imports System.ComponentModel
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports X = DocumentFormat.OpenXml.Spreadsheet

Namespace DevExpress.XtraPrinting

    ''' <summary>What a grid gives for export: its visible columns' captions (in shown order) and its rows in shown
    ''' order, each row holding one value per visible column (a number, date, Boolean or text; Nothing for empty).</summary>
    Public Interface IXlsxExportSource
        Function GetExportCaptions() As IList(Of String)
        Function GetExportRows() As IList(Of Object())
    End Interface

    Public Enum XlsxExportMode
        SingleFile = 0
        ''' <summary>
        ''' Only two export modes exist in this stub; DevExpress also has DifferentFiles, which
        ''' writes each page to its own file.
        ''' </summary>
        SingleFilePageByPage = 1
    End Enum

    Public Enum TextExportMode
        Value = 0
        Text = 1
    End Enum

    Public Enum BrickAlignment
        None = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Class XlsxExportOptions
        ''' <summary>
        ''' In this stub RawDataMode only drops the bold title line built from the page header; in
        ''' DevExpress raw data mode exports the data without the report's layout and formatting.
        ''' </summary>
        Public Property RawDataMode As Boolean
        Public Property ShowGridLines As Boolean = True
        Public Property ExportMode As XlsxExportMode = XlsxExportMode.SingleFile
        ''' <summary>
        ''' The writer never reads SheetName: sheets are named Sheet1, Sheet2 and so on unless an
        ''' XlSheetCreated handler renames them, whereas DevExpress uses this value as the sheet
        ''' name.
        ''' </summary>
        Public Property SheetName As String = "Sheet"
        ''' <summary>
        ''' TextExportMode and ExportHyperlinks are copied by Assign but never read by the writer,
        ''' so cells always get raw values; in DevExpress, Text mode writes the displayed, formatted
        ''' text instead.
        ''' </summary>
        Public Property TextExportMode As TextExportMode
        Public Property ExportHyperlinks As Boolean = True
        ''' <summary>
        ''' PageRange is ignored by this stub, which always exports every row; DevExpress limits the
        ''' export to the listed pages.
        ''' </summary>
        Public Property PageRange As String = ""

        Public Sub Assign(o As XlsxExportOptions)
            If o Is Nothing Then Return
            RawDataMode = o.RawDataMode
            ShowGridLines = o.ShowGridLines
            ExportMode = o.ExportMode
            SheetName = o.SheetName
            TextExportMode = o.TextExportMode
            ExportHyperlinks = o.ExportHyperlinks
            PageRange = o.PageRange
        End Sub
    End Class

    Public Class ExportOptions
        Public ReadOnly Property Xlsx As New XlsxExportOptions()

        Public Sub Assign(o As ExportOptions)
            If o IsNot Nothing Then Xlsx.Assign(o.Xlsx)
        End Sub
    End Class

    Public Class XlSheetCreatedEventArgs
        Inherits EventArgs
        Public Sub New(index As Integer, sheetName As String)
            Me.Index = index
            Me.SheetName = sheetName
        End Sub
        Public ReadOnly Property Index As Integer
        Public Property SheetName As String
    End Class

    Public Delegate Sub XlSheetCreatedEventHandler(sender As Object, e As XlSheetCreatedEventArgs)

    ''' <summary>The export in progress, as seen by XlSheetCreated handlers.</summary>
    Public Class XlExportContext
        Public Sub New(ps As PrintingSystem)
            PrintingSystem = ps
        End Sub
        Public ReadOnly Property PrintingSystem As PrintingSystem
    End Class

    ''' <summary>The sender of XlSheetCreated: the xlsx exporter (XlExportContext.PrintingSystem is the printing system).</summary>
    Public Class XlsxExporter
        Public Sub New(ps As PrintingSystem)
            XlExportContext = New XlExportContext(ps)
        End Sub
        Public ReadOnly Property XlExportContext As XlExportContext
    End Class

    Public Class PrintingSystem
        Inherits Component

        Public Event XlSheetCreated As XlSheetCreatedEventHandler

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property ExportOptions As New ExportOptions()
        Public ReadOnly Property Links As New List(Of LinkBase)
        Public Property Document As Object

        ''' <summary>The link being exported (read by callers through reflection).</summary>
        Friend Property ActiveLink As LinkBase

        Friend Sub RaiseSheetCreated(sender As Object, e As XlSheetCreatedEventArgs)
            RaiseEvent XlSheetCreated(sender, e)
        End Sub
    End Class

    ''' <summary>Lines of a page header or footer area.</summary>
    Public Class PageArea
        Public ReadOnly Property Content As New System.Collections.Specialized.StringCollection()
        ''' <summary>
        ''' Font and LineAlignment are never read: the header's lines are only joined with spaces
        ''' into one bold title cell and footers are not exported, unlike DevExpress, which prints
        ''' both areas with their font and alignment.
        ''' </summary>
        Public Property Font As Font
        Public Property LineAlignment As BrickAlignment
    End Class

    Public Class PageHeaderArea
        Inherits PageArea
    End Class

    Public Class PageFooterArea
        Inherits PageArea
    End Class

    Public Class PageHeaderFooter
        Public Sub New()
        End Sub
        Public Sub New(header As PageHeaderArea, footer As PageFooterArea)
            If header IsNot Nothing Then Me.Header = header
            If footer IsNot Nothing Then Me.Footer = footer
        End Sub
        Public Property Header As New PageHeaderArea()
        Public Property Footer As New PageFooterArea()
    End Class

    ''' <summary>One exported table: header captions, rows and an optional title line.</summary>
    Friend Class ExportTable
        Public Captions As New List(Of String)
        Public Rows As New List(Of Object())
        Public Title As String
    End Class

    Public MustInherit Class LinkBase
        Inherits Component

        Public Property PrintingSystem As PrintingSystem
        Public Property PageHeaderFooter As Object

        ''' <summary>The tables this link exports (one per grid).</summary>
        Friend MustOverride Function GetTables() As List(Of ExportTable)

        Friend Function GetTitle() As String
            Dim phf = TryCast(PageHeaderFooter, PageHeaderFooter)
            If phf Is Nothing OrElse phf.Header.Content.Count = 0 Then Return Nothing
            Return String.Join(" ", phf.Header.Content.Cast(Of String)())
        End Function

        Public Sub ExportToXlsx(path As String)
            ExportToXlsx(path, Nothing)
        End Sub

        ''' <summary>
        ''' DevExpress exports the created document with its page layout and formatting; this stub
        ''' instead writes each grid's captions and cell values straight from the grid, with only
        ''' bold headers, date formats and column widths.
        ''' </summary>
        Public Sub ExportToXlsx(path As String, options As XlsxExportOptions)
            If PrintingSystem Is Nothing Then PrintingSystem = New PrintingSystem()
            Dim opt As New XlsxExportOptions()
            opt.Assign(PrintingSystem.ExportOptions.Xlsx)
            If options IsNot Nothing Then opt.Assign(options)
            XlsxWriter.Write(path, Me, opt)
        End Sub

        ''' <summary>True when each link goes on its own sheet.</summary>
        Friend Overridable ReadOnly Property PagePerLink As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>A link over a printable component (a grid control).</summary>
    Public Class PrintableComponentLink
        Inherits LinkBase

        Public Sub New()
        End Sub
        Public Sub New(ps As PrintingSystem)
            PrintingSystem = ps
        End Sub

        Public Property Component As Object

        Friend Overrides Function GetTables() As List(Of ExportTable)
            Dim t = GridData.Read(Component)
            t.Title = GetTitle()
            Return New List(Of ExportTable) From {t}
        End Function
    End Class

    ''' <summary>Reads the visible columns and rows of a grid control (or view).</summary>
    Friend Module GridData
        Public Function Read(component As Object) As ExportTable
            Dim t As New ExportTable()
            If component Is Nothing Then Return t
            Dim src = TryCast(component, IXlsxExportSource)
            If src Is Nothing Then
                Try
                    src = TryCast(CallByName(component, "MainView", CallType.Get), IXlsxExportSource)
                Catch
                End Try
            End If
            If src IsNot Nothing Then
                t.Captions.AddRange(src.GetExportCaptions())
                t.Rows.AddRange(src.GetExportRows())
                Return t
            End If
            ' Fallback: read a grid view through its public members.
            Try
                Dim view As Object = component
                Try
                    view = CallByName(component, "MainView", CallType.Get)
                Catch
                End Try
                Dim cols As New List(Of Object)
                For Each c In CType(CallByName(view, "VisibleColumns", CallType.Get), IEnumerable)
                    cols.Add(c)
                Next
                For Each c In cols
                    Dim cap As String = Nothing
                    Try
                        cap = CStr(CallByName(c, "GetCaption", CallType.Method))
                    Catch
                        cap = CStr(CallByName(c, "Caption", CallType.Get))
                    End Try
                    If String.IsNullOrEmpty(cap) Then cap = CStr(CallByName(c, "FieldName", CallType.Get))
                    t.Captions.Add(cap)
                Next
                Dim n = CInt(CallByName(view, "RowCount", CallType.Get))
                For r = 0 To n - 1
                    Dim row(cols.Count - 1) As Object
                    For i = 0 To cols.Count - 1
                        row(i) = CallByName(view, "GetRowCellValue", CallType.Method, r, cols(i))
                    Next
                    t.Rows.Add(row)
                Next
            Catch
            End Try
            Return t
        End Function
    End Module

    ''' <summary>Writes tables to an .xlsx file with the Open XML SDK.</summary>
    Friend Module XlsxWriter

        Private Const StyleBold As UInteger = 1
        Private Const StyleDate As UInteger = 2
        Private Const StyleDateTime As UInteger = 3

        Public Sub Write(path As String, link As LinkBase, opt As XlsxExportOptions)
            Dim ps = link.PrintingSystem
            Dim composite = TryCast(link, DevExpress.XtraPrintingLinks.CompositeLink)
            Dim linkTables As New List(Of List(Of ExportTable))
            If composite IsNot Nothing Then
                For Each l In composite.Links
                    linkTables.Add(l.GetTables())
                Next
            Else
                linkTables.Add(link.GetTables())
            End If

            ' Sheets: one per link when exporting page by page with a page per link, else everything on one sheet.
            Dim sheets As New List(Of List(Of ExportTable))
            Dim perLink = opt.ExportMode <> XlsxExportMode.SingleFile AndAlso (composite Is Nothing OrElse composite.PagePerLink OrElse opt.ExportMode = XlsxExportMode.SingleFilePageByPage)
            If perLink Then
                sheets.AddRange(linkTables)
            Else
                sheets.Add(linkTables.SelectMany(Function(x) x).ToList())
            End If
            If sheets.Count = 0 Then sheets.Add(New List(Of ExportTable))

            Dim dir = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))
            If Not String.IsNullOrEmpty(dir) Then IO.Directory.CreateDirectory(dir)
            If IO.File.Exists(path) Then IO.File.Delete(path)

            ps.ActiveLink = link
            Try
                Using doc = SpreadsheetDocument.Create(path, SpreadsheetDocumentType.Workbook)
                    Dim wbPart = doc.AddWorkbookPart()
                    wbPart.Workbook = New X.Workbook()
                    AddStyles(wbPart)
                    Dim sheetList = wbPart.Workbook.AppendChild(New X.Sheets())
                    Dim used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                    Dim sender As New XlsxExporter(ps)
                    For i = 0 To sheets.Count - 1
                        Dim e As New XlSheetCreatedEventArgs(i, "Sheet" & (i + 1).ToString())
                        ps.RaiseSheetCreated(sender, e)
                        Dim name = UniqueSheetName(e.SheetName, i, used)
                        Dim wsPart = wbPart.AddNewPart(Of WorksheetPart)()
                        wsPart.Worksheet = BuildSheet(sheets(i), opt)
                        sheetList.AppendChild(New X.Sheet() With {.Id = wbPart.GetIdOfPart(wsPart), .SheetId = CUInt(i + 1), .Name = name})
                    Next
                    wbPart.Workbook.Save()
                End Using
            Finally
                ps.ActiveLink = Nothing
            End Try
        End Sub

        Private Function UniqueSheetName(name As String, index As Integer, used As HashSet(Of String)) As String
            Dim s = If(name, "")
            For Each c In {"\"c, "/"c, "?"c, "*"c, "["c, "]"c, ":"c}
                s = s.Replace(c, "_"c)
            Next
            s = s.Trim().Trim("'"c)
            If s = "" Then s = "Sheet" & (index + 1).ToString()
            If s.Length > 31 Then s = s.Substring(0, 31)
            Dim baseName = s
            Dim n = 2
            While used.Contains(s)
                Dim suffix = " (" & n.ToString() & ")"
                s = If(baseName.Length + suffix.Length > 31, baseName.Substring(0, 31 - suffix.Length), baseName) & suffix
                n += 1
            End While
            used.Add(s)
            Return s
        End Function

        Private Sub AddStyles(wbPart As WorkbookPart)
            Dim sp = wbPart.AddNewPart(Of WorkbookStylesPart)()
            Dim fonts As New X.Fonts(New X.Font(), New X.Font(New X.Bold()))
            Dim fills As New X.Fills(New X.Fill(New X.PatternFill() With {.PatternType = X.PatternValues.None}),
                                     New X.Fill(New X.PatternFill() With {.PatternType = X.PatternValues.Gray125}))
            Dim borders As New X.Borders(New X.Border())
            Dim formats As New X.CellFormats(
                New X.CellFormat(),
                New X.CellFormat() With {.FontId = 1, .ApplyFont = True},
                New X.CellFormat() With {.NumberFormatId = 14, .ApplyNumberFormat = True},
                New X.CellFormat() With {.NumberFormatId = 22, .ApplyNumberFormat = True})
            sp.Stylesheet = New X.Stylesheet(fonts, fills, borders, formats)
            sp.Stylesheet.Save()
        End Sub

        Private Function ColumnName(index As Integer) As String
            Dim s = ""
            Dim n = index + 1
            While n > 0
                Dim m = (n - 1) Mod 26
                s = Chr(65 + m) & s
                n = (n - 1) \ 26
            End While
            Return s
        End Function

        Private Function TextCell(ref As String, text As String, style As UInteger) As X.Cell
            Dim c As New X.Cell() With {.CellReference = ref, .DataType = X.CellValues.InlineString}
            If style <> 0 Then c.StyleIndex = style
            c.AppendChild(New X.InlineString(New X.Text(If(text, "")) With {.Space = SpaceProcessingModeValues.Preserve}))
            Return c
        End Function

        Private Function ValueCell(ref As String, v As Object) As X.Cell
            If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Dim d = Convert.ToDouble(v)
                    Return New X.Cell(New X.CellValue(d.ToString("R", Globalization.CultureInfo.InvariantCulture))) With {.CellReference = ref, .DataType = X.CellValues.Number}
                Case TypeCode.Boolean
                    Return New X.Cell(New X.CellValue(If(CBool(v), "1", "0"))) With {.CellReference = ref, .DataType = X.CellValues.Boolean}
                Case TypeCode.DateTime
                    Dim dt = CDate(v)
                    If dt = DateTime.MinValue Then Return Nothing
                    Dim oa = dt.ToOADate().ToString("R", Globalization.CultureInfo.InvariantCulture)
                    Return New X.Cell(New X.CellValue(oa)) With {.CellReference = ref, .StyleIndex = If(dt.TimeOfDay = TimeSpan.Zero, StyleDate, StyleDateTime)}
                Case Else
                    Return TextCell(ref, v.ToString(), 0)
            End Select
        End Function

        Private Function BuildSheet(tables As List(Of ExportTable), opt As XlsxExportOptions) As X.Worksheet
            Dim data As New X.SheetData()
            Dim widths As New Dictionary(Of Integer, Integer)
            Dim rowNo As UInteger = 0
            Dim note = Sub(col As Integer, len As Integer)
                           Dim w As Integer
                           widths.TryGetValue(col, w)
                           widths(col) = System.Math.Max(w, System.Math.Min(60, len))
                       End Sub
            Dim first = True
            For Each t In tables
                If Not first Then rowNo += 1UI ' blank line between grids on one sheet
                first = False
                If Not opt.RawDataMode AndAlso Not String.IsNullOrEmpty(t.Title) Then
                    rowNo += 1UI
                    Dim tr As New X.Row() With {.RowIndex = rowNo}
                    tr.AppendChild(TextCell("A" & rowNo.ToString(), t.Title, StyleBold))
                    data.AppendChild(tr)
                    rowNo += 1UI
                End If
                rowNo += 1UI
                Dim hr As New X.Row() With {.RowIndex = rowNo}
                For i = 0 To t.Captions.Count - 1
                    hr.AppendChild(TextCell(ColumnName(i) & rowNo.ToString(), t.Captions(i), StyleBold))
                    note(i, If(t.Captions(i), "").Length + 2)
                Next
                data.AppendChild(hr)
                For Each r In t.Rows
                    rowNo += 1UI
                    Dim xr As New X.Row() With {.RowIndex = rowNo}
                    For i = 0 To System.Math.Min(r.Length, t.Captions.Count) - 1
                        Dim c = ValueCell(ColumnName(i) & rowNo.ToString(), r(i))
                        If c IsNot Nothing Then
                            xr.AppendChild(c)
                            Dim shown = If(TypeOf r(i) Is DateTime, 12, If(r(i) Is Nothing, 0, r(i).ToString().Length))
                            note(i, shown + 2)
                        End If
                    Next
                    data.AppendChild(xr)
                Next
            Next

            Dim ws As New X.Worksheet()
            ws.AppendChild(New X.SheetViews(New X.SheetView() With {.WorkbookViewId = 0UI, .ShowGridLines = opt.ShowGridLines}))
            If widths.Count > 0 Then
                Dim cols As New X.Columns()
                For Each kv In widths.OrderBy(Function(k) k.Key)
                    cols.AppendChild(New X.Column() With {.Min = CUInt(kv.Key + 1), .Max = CUInt(kv.Key + 1), .Width = System.Math.Max(8, kv.Value) * 1.1, .CustomWidth = True})
                Next
                ws.AppendChild(cols)
            End If
            ws.AppendChild(data)
            Return ws
        End Function
    End Module

End Namespace

Namespace DevExpress.XtraPrintingLinks

    Public Class LinkCollection
        Inherits DevExpress.Utils.ItemList(Of DevExpress.XtraPrinting.LinkBase)
    End Class

    ''' <summary>Several links exported together (one sheet per link after CreatePageForEachLink).</summary>
    Public Class CompositeLink
        Inherits DevExpress.XtraPrinting.LinkBase

        Private _pagePerLink As Boolean

        Public Sub New()
        End Sub
        Public Sub New(ps As DevExpress.XtraPrinting.PrintingSystem)
            PrintingSystem = ps
        End Sub

        Public ReadOnly Property Links As New LinkCollection()

        Public Sub CreatePageForEachLink()
            _pagePerLink = True
        End Sub

        Friend Overrides ReadOnly Property PagePerLink As Boolean
            Get
                Return _pagePerLink
            End Get
        End Property

        Friend Overrides Function GetTables() As List(Of DevExpress.XtraPrinting.ExportTable)
            Return Links.SelectMany(Function(l) l.GetTables()).ToList()
        End Function
    End Class

End Namespace
