Imports AutoWOGeneration.UI
Imports AutoWOGeneration.DataModel

''' <summary>J4: Refresh validates the criteria, the data layer computes the lines, the grid shows them.</summary>
Public Class GenerateTests
    ''' <summary>Default criteria with both location boxes filled, so no prompt asks about blank locations.</summary>
    Friend Shared Sub SetDefaultCriteria(header As U_Header)
        header.txtBegLocation.Text = "01"
        header.txtEndLocation.Text = "02"
    End Sub

    Friend Shared Function Refresh(form As Form1) As AutoWORepo
        OnUi(Sub()
                 SetDefaultCriteria(form.CurrentContent.Header)
                 form.cmdBarRefresh.PerformClick()
             End Sub)
        Assert.True(WaitFor(Function() form.cmdBarRefresh.Enabled AndAlso form.GetAutoWORepo() IsNot Nothing), "refresh did not finish")
        Pump(500)
        Return form.GetAutoWORepo()
    End Function

    <Fact>
    Public Sub Refresh_ShowsTheShortPartsInTheGrid()
        Dim form = MainForm
        Dim repo = Refresh(form)
        Dim view = form.CurrentContent.Lines.dgvAutoWO
        Dim parts = OnUi(Function() Enumerable.Range(0, view.RowCount).Select(Function(i) CStr(view.GetRowCellValue(i, "Part.PartNumber"))).ToList())
        Assert.Equal({"A-1000", "A-2000", "A-3000", "A-4000", "M-100", "M-300", "M-400"}, parts)
        ' A-1000: reorder 50 - (on hand 10 + open WO 5 - required 20) = 55 short, in increments of its order quantity 25.
        Assert.Equal(75D, CDec(OnUi(Function() view.GetRowCellValue(0, "Scheduling.Quantity.Run"))))

        ' 50 in the percent box (shown "50.00 %") halves the make-to-stock reorder points: A-1000 30 short, run 50.
        Dim header = form.CurrentContent.Header
        Try
            OnUi(Sub() header.txtAdjustPercentage.EditValue = 50D)
            Assert.Equal(0.5D.ToString("P2"), OnUi(Function() header.txtAdjustPercentage.Text))
            Refresh(form)
            Assert.Equal(50D, CDec(OnUi(Function() view.GetRowCellValue(0, "Scheduling.Quantity.Run"))))
        Finally
            OnUi(Sub() header.txtAdjustPercentage.EditValue = "100")
        End Try
    End Sub
End Class
