' Exports one or more grids into a single .xlsx workbook by wrapping each grid in a printable link
' and combining them in a composite link. ExportGridsToExcel picks the target path, sets the Excel
' options, builds one link per grid through GetLinkFromGrid, briefly hides the requested columns,
' exports, and then restores those columns and disposes the printing objects. Afterwards it either
' opens the file at once or shows a notification whose click handler opens the path stored in the
' alert's Tag. In separate-page mode each grid gets its own sheet, and SheetCreatedHandler names
' each sheet after its grid's view caption.
Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.ProjectTools
Imports GssLibrary.ProjectTools.AppData
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.ProjectTools.VBHelper
Imports GssLibrary.Translation
Imports AutoWOGeneration.UI.Logging

Friend Module M_ExportGridHelper
    Public Function ExportGridsToExcel(ByVal options As PelderixGridExportOptions, ByVal ParamArray grids As DevExpress.XtraGrid.GridControl()) As Boolean
        M_LoggingHelper.DL($"M_ExportGridHelper.ExportGridsToExcel- Exporting {grids.Count} grids.", DebugLevelType.DebugInfo)

        Const EXPORT_EXT As String = ".xlsx"

        Dim newFileName As String = $"{M_VBHelper.GetProgramInfo().Name}{Now.ToString("MMddyyyyHHmmss")}_Export{EXPORT_EXT}"
        ' The temp-folder path is kept only when the file opens automatically; otherwise the
        ' user's chosen path replaces it.
        Dim filePath As String = Path.Combine(M_AppData.uApp.TempDir, newFileName)

        'Ask user to save the file first if we're not going to automatically open it in excel. Cancel export if they don't save the file
        If Not options.OpenInExcelAutomatically Then
            Dim saveFileDlg As New SaveFileDialog With {.Filter = "Excel Files | *.xlsx", .FileName = newFileName}
            If saveFileDlg.ShowDialog() = DialogResult.OK Then
                filePath = saveFileDlg.FileName
            Else
                M_LoggingHelper.DL("M_ExportGridHelper.ExportGridsToExcel- User canceled export.", DebugLevelType.DebugInfo)
                ' False is returned only here, on cancel. Any exception thrown by the export
                ' itself propagates to the caller after the Finally block runs.
                Return False
            End If
        End If

        M_LoggingHelper.DL($"M_ExportGridHelper.ExportGridsToExcel- Exporting to: {filePath}", DebugLevelType.DebugInfo)

        Dim oXlOpt = New ExportOptions()
        oXlOpt.Xlsx.RawDataMode = True
        oXlOpt.Xlsx.ShowGridLines = True
        If options.UseSeparatePagesPerGrid Then
            ' This pairs with CreatePageForEachLink below: each link becomes one page, and
            ' page-by-page mode writes each page to its own sheet, giving one sheet per grid.
            oXlOpt.Xlsx.ExportMode = XlsxExportMode.SingleFilePageByPage
        End If

        Dim printSystem = New PrintingSystem()
        printSystem.ExportOptions.Assign(oXlOpt)

        Dim linkCollection = New CompositeLink()
        linkCollection.PrintingSystem = printSystem

        For Each grid In grids
            M_LoggingHelper.DL($"M_ExportGridHelper.ExportGridsToExcel- Getting Printable Link from: {grid.Name}", DebugLevelType.DebugInfo)
            linkCollection.Links.Add(GetLinkFromGrid(grid, options))
        Next

        'If we're using one page only, then include a single header at the top of the page
        If Not options.UseSeparatePagesPerGrid AndAlso options.IncludeHeaderOnPage Then
            ' Select is lazy, so the captions are read when String.Join runs. For grids captioned
            ' "Orders" and "Parts", the header reads "Automated Work Order Generation - Orders,
            ' Parts".
            Dim gridCaptions = grids.ToList().Select(Function(thisGrid) thisGrid.MainView.ViewCaption)
            linkCollection.PageHeaderFooter = New PageHeaderFooter()
            DirectCast(linkCollection.PageHeaderFooter, PageHeaderFooter).Header.Content.Clear()
            DirectCast(linkCollection.PageHeaderFooter, PageHeaderFooter).Header.Font = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point, 128)
            DirectCast(linkCollection.PageHeaderFooter, PageHeaderFooter).Header.LineAlignment = BrickAlignment.Center
            DirectCast(linkCollection.PageHeaderFooter, PageHeaderFooter).Header.Content.AddRange(New String() {$"{"Automated Work Order Generation"} - {String.Join(", ", gridCaptions)}"})
        End If

        ' Columns are hidden on the live grids just before export so they are left out of the
        ' file. The Finally block makes every listed column visible again, whatever its state was
        ' before this call.
        If options.ColumnsToHide IsNot Nothing Then
            For Each col In options.ColumnsToHide
                col.Visible = False
            Next
        End If

        If options.UseSeparatePagesPerGrid Then
            linkCollection.CreatePageForEachLink()
            ' The handler is attached to this call's printing system, which is disposed after the
            ' export, so it only sees this export's sheets.
            AddHandler linkCollection.PrintingSystem.XlSheetCreated, AddressOf SheetCreatedHandler
        End If

        Try
            linkCollection.ExportToXlsx(filePath)
        Finally
            If options.ColumnsToHide IsNot Nothing Then
                For Each col In options.ColumnsToHide
                    col.Visible = True
                Next
            End If

            linkCollection.Dispose()
            printSystem.Dispose()
        End Try

        M_LoggingHelper.DL("M_ExportGridHelper.ExportGridsToExcel- File export complete.", DebugLevelType.DebugInfo)

        If options.OpenInExcelAutomatically Then
            M_LoggingHelper.DL($"M_ExportGridHelper.ExportGridsToExcel- Opening: {filePath}", DebugLevelType.DebugInfo)
            ' Starting the .xlsx path opens it with whatever application is associated with that
            ' extension.
            Process.Start(filePath)
        Else
            Dim exportAlert As New GssAlertInfo(GssTranslationProvider.GetTranslation(233808, "Export Complete"), GssTranslationProvider.GetTranslation(241702, "The grids were exported successfully. Click here to open the file."), New SvgImageArguments("icon_export_black")) With {.OnClickHandler = AddressOf NotificationClickedHandler}
            With exportAlert
                ' The Tag carries the file path to NotificationClickedHandler, which has no other
                ' way to learn it.
                .Tag = filePath
            End With
            GssLibrary.Controls.Alerts.M_Alerts.NotificationManager.ShowNotification(exportAlert)
        End If

        Return True
    End Function

    Private Sub NotificationClickedHandler(sender As GssAlertInfo)
        M_LoggingHelper.DL($"M_ExportGridHelper.NotificationClickedHandler- Opening: {sender.Tag}", DebugLevelType.DebugInfo)

        Process.Start(sender.Tag)
    End Sub

    ''' <summary>
    ''' A per-grid header is added only in separate-page mode. In single-page mode
    ''' ExportGridsToExcel puts one combined header on the composite link instead, so exactly one of
    ''' the two header paths applies.
    ''' </summary>
    Private Function GetLinkFromGrid(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal options As PelderixGridExportOptions) As LinkBase
        Dim propLink = New PrintableComponentLink
        propLink.Component = grid

        ' Grid name and report generation time should be in the report header in the exported excel file. 
        If options.IncludeHeaderOnPage AndAlso options.UseSeparatePagesPerGrid Then
            propLink.PageHeaderFooter = New PageHeaderFooter()
            DirectCast(propLink.PageHeaderFooter, PageHeaderFooter).Header.Content.Clear()
            DirectCast(propLink.PageHeaderFooter, PageHeaderFooter).Header.Font = New Font("Arial", 11, FontStyle.Bold, GraphicsUnit.Point, 128)
            DirectCast(propLink.PageHeaderFooter, PageHeaderFooter).Header.LineAlignment = BrickAlignment.Center
            DirectCast(propLink.PageHeaderFooter, PageHeaderFooter).Header.Content.AddRange(New String() {$"{"Automated Work Order Generation"} - {grid.MainView.ViewCaption}"})
        End If

        Return propLink
    End Function

    Private Sub SheetCreatedHandler(sender As Object, e As XlSheetCreatedEventArgs)
        ' The sender is typed Object, so XlExportContext is reached through late binding.
        Dim ps = CType(sender.XlExportContext.PrintingSystem, PrintingSystem)

        ' The composite link is read through the printing system's non-public ActiveLink property.
        ' If that property cannot be found, the sheets keep their default names.
        Dim field = ps.GetType().GetProperty("ActiveLink", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
        If field Is Nothing Then Exit Sub

        M_LoggingHelper.DL("M_ExportGridHelper.SheetCreatedHandler- Setting sheet title.", DebugLevelType.DebugExtended)

        ' The sheet index is used directly as the link index, which lines up because each link was
        ' added in grid order and became its own sheet.
        Dim tCaption As String = CType(CType(CType(field.GetValue(ps), CompositeLink).Links.Item(e.Index), PrintableComponentLink).Component, DevExpress.XtraGrid.GridControl).MainView.ViewCaption

        e.SheetName = tCaption
    End Sub
End Module

''' <summary>
''' All three flags default to True. ColumnsToHide defaults to Nothing, in which case no columns are
''' hidden.
''' </summary>
Public Class PelderixGridExportOptions
    Public Property IncludeHeaderOnPage As Boolean = True
    Public Property UseSeparatePagesPerGrid As Boolean = True
    Public Property OpenInExcelAutomatically As Boolean = True
    Public Property ColumnsToHide As IEnumerable(Of DevExpress.XtraGrid.Columns.GridColumn)
End Class
