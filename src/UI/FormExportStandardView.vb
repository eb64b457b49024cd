' Lets a user save three XML strings (grid settings, range settings and view options) to files and
' builds a Visual Basic snippet that registers a standard view loading those files as resources.
' The constructor fills the three text boxes and builds the first snippet. Editing the view ID
' recomputes the three resource names from fixed prefixes. Each save dialog can replace its name
' with the file name the user picks. Every such change, and each toggle, rebuilds the snippet
' through UpdateVbText so it always names the current resources.
Imports DevExpress.XtraEditors
Imports GssLibrary.Icons
Imports GssLibrary.Localization
Imports GssLibrary.ProjectTools.Logging
Imports GssLibrary.ProjectTools.File_IO
Imports AutoWOGeneration.UI.Logging.M_LoggingHelper

Namespace UI
Public Class FormExportStandardView
    ''' <summary>
    ''' These three fields hold resource names without an extension. Each serves as the default save
    ''' file name and as the My.Resources member written into the snippet.
    ''' </summary>
    Private _filename As String
    Private _filenameView As String
    Private _filenameRange As String
    Private _xmlString As String
    Private _xmlRangeString As String
    Private _xmlViewString As String

    Public Sub New(gridXmlString As String, rangeXmlString As String, viewXmlString As String)
        InitializeComponent()
        DL("FormExportStandardView.New- Preparing form to save Standard Views", DebugLevelType.Huge)
        _xmlString = gridXmlString
        _xmlRangeString = rangeXmlString
        _xmlViewString = viewXmlString
        txtGridXML.Text = _xmlString
        txtViewXML.Text = _xmlViewString
        txtRangeXML.Text = _xmlRangeString

        txtViewID.Text = "enterViewNameHere"
        InitializeImages()
        UpdateVbText()
    End Sub

    Private Sub InitializeImages()
        DL("FormExportStandardView.InitializeImages- Initializing Images", DebugLevelType.Huge)
        cmdExportXML.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_export_color")
        cmdExportViewXML.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_export_color")
        cmdExportRangeXML.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_export_color")
        cmdCopyVbCode.ImageOptions.SvgImage = GssIcon.GetSvgImage("icon_copy_color")
    End Sub

    ''' <summary>
    ''' The changed handler below repeats the same computation, so the names follow the final text
    ''' whichever event sees the new value. For example, an ID of " Sales " gives view_std_Sales,
    ''' viewOpt_std_Sales and viewRng_std_Sales.
    ''' </summary>
    Private Sub TxtLayoutID_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles txtViewID.EditValueChanging
        _filename = String.Format("view_std_{0}", txtViewID.Text.Trim)
        _filenameView = String.Format("viewOpt_std_{0}", txtViewID.Text.Trim)
        _filenameRange = String.Format("viewRng_std_{0}", txtViewID.Text.Trim)
        UpdateVbText()
    End Sub

    Private Sub TxtViewID_EditValueChanged(sender As Object, e As EventArgs) Handles txtViewID.EditValueChanged
        _filename = String.Format("view_std_{0}", txtViewID.Text.Trim)
        _filenameView = String.Format("viewOpt_std_{0}", txtViewID.Text.Trim)
        _filenameRange = String.Format("viewRng_std_{0}", txtViewID.Text.Trim)
        UpdateVbText()
    End Sub
    Private Sub TxtViewCaption_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles txtViewCaption.EditValueChanging
        UpdateVbText()
    End Sub

    Private Sub TxtViewCaption_EditValueChanged(sender As Object, e As EventArgs) Handles txtViewCaption.EditValueChanged
        UpdateVbText()
    End Sub

    ''' <summary>
    ''' Builds an object initializer with one property per line, each ending in a comma. The range
    ''' and view-option lines are included only while their toggles are on.
    ''' </summary>
    Private Sub UpdateVbText()
        Dim text As String = $"StandardViews.Add(New ViewInfo With {{{Environment.NewLine}"
        text += $".ElementID = ""{txtViewID.Text.Trim}"",{Environment.NewLine}"
        text += $".Caption = ""{txtViewCaption.Text.Trim}"",{Environment.NewLine}"
        text += $".BeginsGroup = False,{Environment.NewLine}"
        text += $".ParentID = Form1.U_LeftDock1.accGrpStandardViews.Name,{Environment.NewLine}"
        text += $".Visible = True,{Environment.NewLine}"
        text += $".GridSettingsSerialized = My.Resources.{_filename},{Environment.NewLine}"
        If (tglIncludeRange.IsOn) Then
            text += $".HeaderRangeControlSettings = My.Resources.{_filenameRange},{Environment.NewLine}"
        End If
        If (tglIncludeViewOptions.IsOn) Then
            text += $".ViewOptionsControlSettings = My.Resources.{_filenameView},{Environment.NewLine}"
        End If
        ' The last appended line always ends with a comma followed by a newline, so this removes
        ' that comma, leaving a valid initializer. With a two-character newline and text of length
        ' 100, it removes the character at index 97.
        text = text.Remove(text.Length - Environment.NewLine.Length - 1, 1)
        text += "})"
        txtVBCode.Text = text
    End Sub

    Private Sub CmdCopyVbCode_Click(sender As Object, e As EventArgs) Handles cmdCopyVbCode.Click
        ' Trimming drops any surrounding whitespace from the generated code before it goes to the
        ' clipboard.
        Clipboard.SetText(txtVBCode.Text.Trim)
    End Sub

    Private Sub CmdExportXML_Click(sender As Object, e As EventArgs) Handles cmdExportXML.Click
        DL("FormExportStandardView.CmdExportXML_Click- Exporting XML File", DebugLevelType.Huge)
        Dim sfd As New SaveFileDialog With {
        .FileName = $"{_filename}.xml",
        .Filter = "XML Files | *.xml"
        }
        If (sfd.ShowDialog = DialogResult.OK) Then
            ' Adopting the chosen file name keeps the snippet's resource name in step with the
            ' file actually written. A later edit of the view ID overwrites it again.
            _filename = IO.Path.GetFileNameWithoutExtension(sfd.FileName)
            M_FileIO.String2File(sfd.FileName, txtGridXML.Text)
            UpdateVbText()
        End If
    End Sub

    Private Sub CmdExportViewXML_Click(sender As Object, e As EventArgs) Handles cmdExportViewXML.Click
        DL("FormExportStandardView.CmdExportViewXML_Click- Exporting XML File", DebugLevelType.Huge)
        Dim sfd As New SaveFileDialog With {
        .FileName = $"{_filenameView}.xml",
        .Filter = "XML Files | *.xml"
        }
        If (sfd.ShowDialog = DialogResult.OK) Then
            ' As with the grid file, the saved name becomes the view-options resource name in the
            ' snippet.
            _filenameView = IO.Path.GetFileNameWithoutExtension(sfd.FileName)
            M_FileIO.String2File(sfd.FileName, txtViewXML.Text)
            UpdateVbText()
        End If
    End Sub

    ''' <summary>
    ''' Disabling the export button and text box keeps the view-options XML out of use while the
    ''' snippet omits its property line.
    ''' </summary>
    Private Sub TglIncludeViewOptions_Toggled(sender As Object, e As EventArgs) Handles tglIncludeViewOptions.Toggled
        cmdExportViewXML.Enabled = tglIncludeViewOptions.IsOn
        txtViewXML.Enabled = tglIncludeViewOptions.IsOn
        UpdateVbText()
    End Sub

    Private Sub CmdExportRangeXML_Click(sender As Object, e As EventArgs) Handles cmdExportRangeXML.Click
        DL("FormExportStandardView.CmdExportRangeXML_Click- Exporting XML File", DebugLevelType.Huge)
        Dim sfd As New SaveFileDialog With {
       .FileName = $"{_filenameRange}.xml",
       .Filter = "XML Files | *.xml"
       }
        If (sfd.ShowDialog = DialogResult.OK) Then
            ' The saved name becomes the range resource name used in the snippet.
            _filenameRange = IO.Path.GetFileNameWithoutExtension(sfd.FileName)
            M_FileIO.String2File(sfd.FileName, txtRangeXML.Text)
            UpdateVbText()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the view-options toggle for the range settings, enabling their export only while
    ''' they are part of the snippet.
    ''' </summary>
    Private Sub TglIncludeRange_Toggled(sender As Object, e As EventArgs) Handles tglIncludeRange.Toggled
        cmdExportRangeXML.Enabled = tglIncludeRange.IsOn
        txtRangeXML.Enabled = tglIncludeRange.IsOn
        UpdateVbText()
    End Sub
End Class
End Namespace
