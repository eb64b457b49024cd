' The program's own data layer: the user's proposal lines (namespace AutoWOGeneration.DataModel).
Imports System.ComponentModel
Imports GSSEO.Manufacturing

Namespace AutoWOGeneration.DataModel

    ''' <summary>
    ''' A proposal line: the GSSEO AutomatedWorkOrder (Update/Insert persist it) plus the part and revision as
    ''' shown to the user.
    ''' </summary>
    Public Class ItemWrapper
        Inherits AutomatedWorkOrder

        Public Property DisplayPart As String = ""
        Public Property DisplayRev As String = ""

        ''' <summary>Wraps source: the wrapper and source share one state, so source.Insert() writes the wrapper's values.</summary>
        Public Sub New(source As AutomatedWorkOrder)
            MyBase.New(source, True)
            SetDisplay()
        End Sub

        ''' <summary>Fills DisplayPart/DisplayRev from the part and revision (PartsHelper in long-part mode).</summary>
        Public Sub SetDisplay()
            Dim part As String = If(Me.Part.PartNumber, "")
            Dim rev As String = If(Me.Part.PartNumberRevision, "")
            Try
                If GssLibrary.ProjectTools.GssDataHelpers.PartsHelper.UseLongPart Then
                    DisplayPart = GssLibrary.ProjectTools.GssDataHelpers.PartsHelper.GetDisplayPart(part, rev)
                    DisplayRev = GssLibrary.ProjectTools.GssDataHelpers.PartsHelper.GetDisplayRev(part, rev)
                    Return
                End If
            Catch ex As Exception
                Trace.WriteLine("ItemWrapper.SetDisplay: " & ex.Message)
            End Try
            DisplayPart = part
            DisplayRev = rev
        End Sub
    End Class

    ''' <summary>
    ''' The bindable list of proposal lines the grid shows. LoadLock serializes loading lines with the part
    ''' helper's own loading (M_Main hands it to PartsHelper.Initialize).
    ''' </summary>
    Public Class ItemWrappers
        Inherits BindingList(Of ItemWrapper)

        Public Shared ReadOnly LoadLock As New Object()

        Public Sub New()
        End Sub

        Public Sub New(items As IList(Of ItemWrapper))
            MyBase.New(items)
        End Sub
    End Class

    ''' <summary>
    ''' One user's saved proposal lines, ordered by AutomatedWorkOrderSequence.
    ''' </summary>
    Public Class AutoWORepo
        Public ReadOnly Property User As String
        Public ReadOnly Property AutoWOObject As ItemWrappers

        ''' <summary>The user's lines of the current company (GS_CMPNY).</summary>
        Public Sub New(user As String)
            Me.New(user, New GSSEO.DataAccess.DB())
        End Sub

        Public Sub New(user As String, db As GSSEO.DataAccess.DB)
            Me.User = If(user, "")
            Dim items As New List(Of ItemWrapper)
            SyncLock ItemWrappers.LoadLock
                For Each awo As AutomatedWorkOrder In AutomatedWorkOrder.LoadForUser(db, Me.User)
                    items.Add(New ItemWrapper(awo))
                Next
            End SyncLock
            AutoWOObject = New ItemWrappers(items.OrderBy(Function(x) x.AutomatedWorkOrderSequence).ToList())
        End Sub
    End Class

End Namespace
