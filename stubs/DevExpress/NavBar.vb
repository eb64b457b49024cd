' Stand-in for DevExpress XtraNavBar: only the navigation pane state enum the callers keep.
Namespace DevExpress.XtraNavBar

    Public Enum NavPaneState
        Expanded = 0
        Collapsed = 1
    End Enum

End Namespace
