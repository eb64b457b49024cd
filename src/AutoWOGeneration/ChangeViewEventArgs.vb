' Carries a ViewInfo as an event's payload; the constructor stores the given instance and the
' read-only property returns it, so handlers cannot replace it after the event is raised.
Imports AutoWOGeneration.UI
Imports AutoWOGeneration.UI.Descriptors

Namespace Global.AutoWOGeneration
   Namespace UI
      Namespace Events
         Public Class ChangeViewEventArgs : Inherits EventArgs
            Private _ViewInfo As ViewInfo
            Public ReadOnly Property ViewInfo As ViewInfo
               Get
                  Return _ViewInfo
               End Get
            End Property
            Public Sub New(info As ViewInfo)
               _ViewInfo = info
            End Sub
         End Class
      End Namespace
   End Namespace
End Namespace
