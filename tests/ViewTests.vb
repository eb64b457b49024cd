Imports AutoWOGeneration.UI
Imports AutoWOGeneration.UI.Descriptors
Imports AutoWOGeneration.UI.UI
Imports DevExpress.XtraBars.Navigation
Imports GssLibrary.Controls.Alerts
Imports GssLibrary.ProjectTools.AppData

''' <summary>J11 export, J12 views, J14 settings, J17 pop-out, J20 theme, J23 layouts.</summary>
Public Class ViewTests

#Region "Helpers"
    ''' <summary>Runs the action on the next modal window (message box, file dialog, flyout) while it is open,
    ''' then closes it if the action did not.</summary>
    Private Shared Sub OnNextModal(act As Action(Of Form))
        OnUi(Sub()
                 Dim known = Application.OpenForms.Cast(Of Form)().ToList()
                 Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                 AddHandler timer.Tick, Sub()
                                            Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) Not known.Contains(x) AndAlso x.Modal)
                                            If f Is Nothing Then Return
                                            timer.Stop()
                                            Try
                                                act(f)
                                            Finally
                                                If f.Visible AndAlso f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Cancel
                                            End Try
                                        End Sub
                 timer.Start()
             End Sub)
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared ReadOnly Property Alerts As List(Of GssAlertInfo)
        Get
            Return M_Alerts.NotificationManager.History
        End Get
    End Property

    ''' <summary>The stored value of the user's cross-machine Db settings row (where custom views and lookup modes live).</summary>
    Private Shared Function StoredDbSettings() As String
        Dim t = Query("SELECT setting_value FROM user_settings WHERE user_id = 1 AND category = 'DB' AND setting_key = 'Settings|'")
        Return If(t.Rows.Count = 0, "", CStr(t.Rows(0)(0)))
    End Function

    Private Shared Function Bold(el As AccordionControlElement) As Boolean
        Return el.Appearance.Normal.FontStyleDelta = Drawing.FontStyle.Bold
    End Function
    ''' <summary>Saves the grid layout under the name, as the user does in the flyout of the custom views group.</summary>
    Private Shared Sub SaveView(dock As U_LeftDock, name As String)
        OnUi(Sub() dock.PerformContextButtonClick(dock.accGrpCustomViews, dock.accGrpCustomViews.ContextButtons.First()))
        Pump()
        OnUi(Sub()
                 Dim save = Application.OpenForms.Cast(Of Form)().SelectMany(Function(f) AllControls(f)).OfType(Of U_SaveViewMode)().Single(Function(c) c.Visible)
                 save.txtViewName.Text = name
                 save.cmdSaveView.PerformClick()
                 DirectCast(save.Parent, DevExpress.Utils.FlyoutPanel).HidePopup()
             End Sub)
    End Sub
#End Region

    ''' <summary>J11: Export asks for the file, writes the visible columns but not Select, and its alert opens the file.</summary>
    <Fact>
    Public Sub Export_WritesVisibleColumnsWithoutSelect_AlertOpensFile()
        Dim form = MainForm
        GenerateTests.Refresh(form)
        Dim lines = form.CurrentContent.Lines
        Dim file = Path.Combine(Path.GetTempPath(), $"viewtests_{Guid.NewGuid():N}.xlsx")
        Try
            OnUi(Sub() lines.colSelect.Visible = True)
            OnNextModal(Sub(dlg)
                            AllControls(dlg).OfType(Of ComboBox)().First(Function(b) b.Text.EndsWith("_Export.xlsx")).Text = file
                            AllControls(dlg).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                        End Sub)
            Dim before = Alerts.Count
            OnUi(Sub() lines.cmdBarExport.PerformClick())
            Assert.True(IO.File.Exists(file), "no file written")
            Dim unzip As New Process With {.StartInfo = New ProcessStartInfo("unzip", $"-p ""{file}"" xl/worksheets/sheet1.xml") With {.UseShellExecute = False, .RedirectStandardOutput = True}}
            unzip.Start()
            Dim sheet = unzip.StandardOutput.ReadToEnd()
            unzip.WaitForExit()
            Assert.Contains(">Part Number<", sheet)
            Assert.Contains(">A-1000<", sheet)
            Assert.DoesNotContain(">Select<", sheet)

            Dim alert = Alerts.Skip(before).Single()
            Assert.Equal("Export Complete", alert.Caption)
            Assert.Equal(file, CStr(alert.Tag))
            ' Clicking it starts the file: on a desktop it opens; Mono without a desktop opener refuses (Win32Exception).
            Dim clicked = OnUi(Function()
                                   Try
                                       alert.OnClickHandler.Invoke(alert)
                                       Return Nothing
                                   Catch ex As Exception
                                       Return ex
                                   End Try
                               End Function)
            Assert.True(clicked Is Nothing OrElse TypeOf clicked Is ComponentModel.Win32Exception, clicked?.ToString())
        Finally
            OnUi(Sub() lines.colSelect.Visible = False)
            IO.File.Delete(file)
        End Try
    End Sub

    ''' <summary>J12: save the grid layout as a custom view (stored in the database), apply it and the standard view
    ''' "Nothing" (shown bold), and, as internal users do, export the standard view.</summary>
    <Fact>
    Public Sub Views_SaveApplyStoreAndExportStandard()
        Dim form = MainForm
        Dim dock = form.U_LeftDock1, lines = form.CurrentContent.Lines, col = lines.ProductLine
        Dim name = "Saved " & Guid.NewGuid().ToString("N").Substring(0, 6)
        ' Save with the Product Line column hidden, through the flyout of the custom views group.
        OnUi(Sub() col.Visible = False)
        SaveView(dock, name)
        Dim view = OnUi(Function() dock.ViewManager.CustomViews.Single(Function(v) v.Caption = name))
        Dim nothingView = OnUi(Function() dock.ViewManager.StandardViews.Single(Function(v) v.Caption = "Nothing"))
        Assert.True(OnUi(Function() Bold(view.Element) AndAlso view.Element.OwnerElement Is dock.accGrpCustomViews))
        ' Stored in the database: what a restart loads back.
        Dim stored = New Xml.XmlDocument()
        stored.LoadXml(StoredDbSettings())
        Assert.Contains(name, ViewCollection.GetCollection(stored.SelectSingleNode("//CustomViews").InnerText).Select(Function(v) v.Caption))

        ' "Nothing" brings the column back; the custom view hides it again. The chosen one is bold.
        OnUi(Sub() dock.PerformElementClick(nothingView.Element))
        Assert.True(OnUi(Function() col.Visible AndAlso Bold(nothingView.Element) AndAlso Not Bold(view.Element)))
        OnUi(Sub() dock.PerformElementClick(view.Element))
        Assert.True(OnUi(Function() Not col.Visible AndAlso Bold(view.Element) AndAlso Not Bold(nothingView.Element)))
        OnUi(Sub() dock.PerformElementClick(nothingView.Element))

        ' The export button is for internal users only; its dialog gives the VB code and the layout XML.
        Dim exportButton = OnUi(Function() dock.accGrpStandardViews.ContextButtons.First())
        Assert.Equal(uApp.IsInternal, OnUi(Function() exportButton.Visibility = DevExpress.Utils.ContextItemVisibility.Visible))
        Dim code As String = Nothing, xml As String = Nothing
        OnNextModal(Sub(dlg)
                        Dim d = DirectCast(dlg, FormExportStandardView)
                        d.txtViewID.Text = "byPart"
                        code = d.txtVBCode.Text
                        xml = d.txtGridXML.Text
                    End Sub)
        OnUi(Sub() dock.PerformContextButtonClick(dock.accGrpStandardViews, exportButton))
        Assert.Contains("StandardViews.Add(New ViewInfo With {", code)
        Assert.EndsWith(".GridSettingsSerialized = My.Resources.view_std_byPart" & Environment.NewLine & "})", code)
        Assert.Contains("<GridViewLayout", xml)
    End Sub

    ''' <summary>J12 rules: a name already used (any case, spaces trimmed) is refused with an alert; deleting asks
    ''' first, No keeps the view, Yes removes it from the dock and the database.</summary>
    <Fact>
    Public Sub Views_DuplicateRefused_DeleteConfirmed()
        Dim form = MainForm
        Dim dock = form.U_LeftDock1, views = dock.ViewManager.CustomViews
        Dim name = "Dup " & Guid.NewGuid().ToString("N").Substring(0, 6)
        SaveView(dock, name)
        Dim count = OnUi(Function() views.Count)
        Dim before = Alerts.Count
        SaveView(dock, "  " & name.ToUpper() & " ")
        Assert.Equal(count, OnUi(Function() views.Count))
        Assert.Equal("View Already Exists", Alerts.Skip(before).Single().Text)

        Dim view = OnUi(Function() views.Single(Function(v) v.Caption = name))
        Dim delete = Sub(answer As DialogResult)
                         OnUi(Sub() dock.PerformElementClick(view.Element, MouseButtons.Right))
                         AnswerNextDialog(answer)
                         OnUi(Sub() dock.cmdBarDeleteCustomView.PerformClick())
                         Pump()
                     End Sub
        delete(DialogResult.No)
        Assert.True(OnUi(Function() views.Contains(view)))
        delete(DialogResult.Yes)
        Assert.False(OnUi(Function() views.Contains(view) OrElse dock.accGrpCustomViews.Elements.Cast(Of AccordionControlElement)().Any(Function(e) e.Text = name)))
        Assert.DoesNotContain(name, StoredDbSettings())
    End Sub

    ''' <summary>J12 rule: the custom views go to XML and back unchanged (what is stored in the database); an empty
    ''' list gives empty text.</summary>
    <Fact>
    Public Sub ViewCollection_XmlRoundTrip()
        Dim views As New ViewCollection From {
            New ViewInfo With {.ElementID = "id-1", .Caption = "Mine", .ParentID = "accGrpCustomViews", .Visible = True, .GridSettingsSerialized = "&lt;GridViewLayout /&gt;"},
            New ViewInfo With {.ElementID = "id-2", .Caption = "Other & <more>", .Visible = False, .BeginsGroup = True, .AssociatedNavigation = "navPageAutoWO"}}
        Dim back = ViewCollection.GetCollection(ViewCollection.GetXML(views))
        Assert.Equal({"id-1|Mine|accGrpCustomViews|True|False|&lt;GridViewLayout /&gt;|", "id-2|Other & <more>||False|True||navPageAutoWO"},
                     back.Select(Function(v) String.Join("|", v.ElementID, v.Caption, v.ParentID, v.Visible, v.BeginsGroup, v.GridSettingsSerialized, v.AssociatedNavigation)))
        Assert.Equal("", ViewCollection.GetXML(New ViewCollection()))
    End Sub

    ''' <summary>Opens the settings popup from the toolbar, runs the action on it, and closes it with its close button.</summary>
    Private Shared Sub InSettings(form As Form1, act As Action(Of U_Settings))
        OnNextModal(Sub(dlg)
                        act(Form1.uSettings)
                        Form1.uSettings.cmdClose.PerformClick()
                    End Sub)
        OnUi(Sub() form.cmdBarSettings.PerformClick())
    End Sub

    ''' <summary>J14: the popup lists the hotkeys and hooks; collapse dock and lookup mode apply when it closes and persist.</summary>
    <Fact>
    Public Sub Settings_ListsAndChangesApplyAndPersist()
        Dim form = MainForm
        Dim hotkeys As List(Of String) = Nothing, hooks As Integer
        Dim collapsed = OnUi(Function() Settings.Default.DockCollapsed)
        Try
            InSettings(form, Sub(s)
                                 hotkeys = s.pnlHotKeys.Items.Cast(Of DevExpress.XtraBars.Ribbon.RecentItemBase)().Select(Function(i) i.Caption).ToList()
                                 hooks = s.pnlDeveloper.Items.Cast(Of DevExpress.XtraBars.Ribbon.RecentItemBase)().Count(Function(i) i.Name.StartsWith("itemDevHook"))
                                 s.RecentItemControl1.SelectedTab = s.tabAppearance
                                 s.tglAppearanceCollapseDock.IsOn = Not collapsed
                                 s.RecentItemControl1.SelectedTab = s.tabLookupSettings
                                 s.cboLookupDisplayMode.SelectedIndex = 2
                             End Sub)
            Assert.Contains("F5 - Refresh", hotkeys)
            Assert.Contains("F12 - Open Settings", hotkeys)
            Assert.True(hooks > 0, "no hooks listed")
            Assert.Equal(If(collapsed, AccordionControlState.Normal, AccordionControlState.Minimized), OnUi(Function() form.U_RightDock1.OptionsMinimizing.State))
            Assert.Equal(2, OnUi(Function() DbSettings.Default.PreferredLookupMode))
            Assert.Contains("<PreferredLookupMode>2</PreferredLookupMode>", StoredDbSettings())
            Assert.Equal(Not collapsed, New Settings().DockCollapsed)
        Finally
            InSettings(form, Sub(s)
                                 s.RecentItemControl1.SelectedTab = s.tabAppearance
                                 s.tglAppearanceCollapseDock.IsOn = collapsed
                                 s.RecentItemControl1.SelectedTab = s.tabLookupSettings
                                 s.cboLookupDisplayMode.SelectedIndex = 0
                             End Sub)
        End Try
        Assert.Equal(If(collapsed, AccordionControlState.Minimized, AccordionControlState.Normal), OnUi(Function() form.U_RightDock1.OptionsMinimizing.State))
    End Sub

    ''' <summary>J20: the dark theme from the settings recolours the window at once and is kept; the menu theme goes back.</summary>
    <Fact>
    Public Sub Theme_DarkFromSettings_ThenMenuTheme()
        Dim form = MainForm
        Try
            InSettings(form, Sub(s)
                                 s.RecentItemControl1.SelectedTab = s.tabAppearance
                                 s.cboAppearanceTheme.SelectedIndex = 2
                             End Sub)
            Assert.True(uApp.ThemeIsDark)
            Assert.True(OnUi(Function() form.BackColor.GetBrightness() < 0.3), "the window is not dark")
            Assert.Equal(2, New Settings().ThemeMode)
        Finally
            InSettings(form, Sub(s)
                                 s.RecentItemControl1.SelectedTab = s.tabAppearance
                                 s.cboAppearanceTheme.SelectedIndex = 0
                             End Sub)
        End Try
        Assert.Equal(uApp.ThemeIsDarkOrig, uApp.ThemeIsDark)
        Assert.Equal(Not uApp.ThemeIsDarkOrig, OnUi(Function() form.BackColor.GetBrightness() > 0.5))
    End Sub

    ''' <summary>J17: Pop-Out moves the lines grid into its own window, and the same button docks it back.</summary>
    <Fact>
    Public Sub PopOut_MovesLinesToOwnWindowAndBack()
        Dim form = MainForm
        Dim lines = form.CurrentContent.Lines
        OnUi(Sub() lines.cmdBarPopOut.PerformClick())
        Try
            Assert.True(OnUi(Function() lines.FindForm() IsNot form AndAlso lines.FindForm().Visible AndAlso lines.dgAutoWO.Visible))
        Finally
            OnUi(Sub() lines.cmdBarPopOut.PerformClick())
        End Try
        Assert.Same(form, OnUi(Function() lines.FindForm()))
    End Sub

    ''' <summary>J23: the header layout is managed by the layout manager; the layout button's alerts reach the window.</summary>
    <Fact>
    Public Sub Layouts_HeaderManaged_LayoutButtonAlertsShown()
        Dim form = MainForm
        Dim header = OnUi(Function() Form1.LayoutSettings.ManagedLayouts.Single(Function(m) m.Args.LayoutID = "layCtrlNewOrder"))
        Assert.True(OnUi(Function() Not header.Stopped AndAlso form.CurrentContent.Header.Contains(DirectCast(header.Control, Control))))
        Dim before = Alerts.Count
        OnUi(Sub() form.GssLayoutButton1.SaveLayouts())
        Assert.Equal("The layout was saved.", Alerts.Skip(before).Single().Text)
        Assert.Equal(1, Query("SELECT 1 FROM user_settings WHERE user_id = 1 AND category = 'Layout' AND setting_key = 'layCtrlNewOrder'").Rows.Count)
    End Sub
End Class
