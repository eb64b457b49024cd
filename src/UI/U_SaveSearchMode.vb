Imports GssLibrary

Namespace UI
Public Class U_SaveSearchMode

    Public Event SaveClicked(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Images load after InitializeComponent, which creates cmdSaveView; before that call the
    ''' button is Nothing.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeImages()

    End Sub

    Private Sub InitializeImages()

        cmdSaveView.ImageOptions.SvgImage = Icons.GssIcon.GetSvgImage("icon_save_color")

    End Sub

    Private Sub CmdSaveView_Click(sender As Object, e As EventArgs) Handles cmdSaveView.Click

        ' Sender is this control, not the button.
        RaiseEvent SaveClicked(Me, New EventArgs)

    End Sub

    Friend Sub ClearUI()

        txtViewName.Text = String.Empty

    End Sub

End Class
End Namespace
