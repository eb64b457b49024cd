' Stand-in for the host program SupplyAndDemand.exe (GSSTEMP\bin\SupplyAndDemand.exe) that src/U_Lines.vb starts
' when a part link is clicked. U_Lines passes the part through inherited environment variables: PARTNUMBER, and
' PARTNUMBERREVISION / LOCATIONCODE when the company uses revisions / multiple locations. This program only shows
' them in a small window (no supply and demand figures). It also writes one line with the values to standard output
' and, when SUPPLYANDDEMAND_LOG names a file, appends that line to it (so a test can see what it was started with).
' When SUPPLYANDDEMAND_CLOSE_AFTER holds a number of milliseconds the window closes itself after that time (for tests).

Public Module SupplyAndDemandProgram

    Public Sub Main()
        Dim part As String = Environment.GetEnvironmentVariable("PARTNUMBER")
        Dim rev As String = Environment.GetEnvironmentVariable("PARTNUMBERREVISION")
        Dim loc As String = Environment.GetEnvironmentVariable("LOCATIONCODE")

        Dim line As String = String.Format("PARTNUMBER={0};PARTNUMBERREVISION={1};LOCATIONCODE={2}", part, rev, loc)
        Console.WriteLine("SupplyAndDemand (stand-in): " & line)
        Dim logFile As String = Environment.GetEnvironmentVariable("SUPPLYANDDEMAND_LOG")
        If Not String.IsNullOrWhiteSpace(logFile) Then
            Try
                System.IO.File.AppendAllText(logFile, line & Environment.NewLine)
            Catch
            End Try
        End If

        Application.EnableVisualStyles()
        Dim form As New SupplyAndDemandForm(part, rev, loc)
        Dim closeAfter As Integer
        If Integer.TryParse(Environment.GetEnvironmentVariable("SUPPLYANDDEMAND_CLOSE_AFTER"), closeAfter) AndAlso closeAfter > 0 Then
            Dim timer As New Timer With {.Interval = closeAfter}
            AddHandler timer.Tick, Sub()
                                       timer.Stop()
                                       form.Close()
                                   End Sub
            timer.Start()
        End If
        Application.Run(form)
    End Sub

End Module

Public Class SupplyAndDemandForm
    Inherits Form

    Public Sub New(part As String, rev As String, loc As String)
        Text = "Supply and Demand - " & If(String.IsNullOrEmpty(part), "(no part)", part.Trim())
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(380, 150)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False

        Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 4, .Padding = New Padding(10)}
        grid.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 110))
        grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        AddRow(grid, 0, "Part Number", "txtPartNumber", part)
        AddRow(grid, 1, "Revision", "txtRevision", rev)
        AddRow(grid, 2, "Location", "txtLocation", loc)

        Dim btnClose As New Button With {.Text = "Close", .Name = "btnClose", .Anchor = AnchorStyles.Right, .DialogResult = DialogResult.Cancel}
        AddHandler btnClose.Click, Sub() Close()
        grid.Controls.Add(btnClose, 1, 3)
        CancelButton = btnClose
        Controls.Add(grid)
    End Sub

    Private Shared Sub AddRow(grid As TableLayoutPanel, row As Integer, caption As String, name As String, value As String)
        grid.Controls.Add(New Label With {.Text = caption & ":", .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, row)
        grid.Controls.Add(New TextBox With {.Name = name, .Text = If(value, ""), .ReadOnly = True, .Dock = DockStyle.Fill}, 1, row)
    End Sub

End Class
