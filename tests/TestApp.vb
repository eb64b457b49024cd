Imports System.Threading
Imports AutoWOGeneration.UI
Imports GssLibrary.ProjectTools

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program in the test process the way M_Main.Initialize and RunApplication do (without
''' the relocation, which the start test covers), on one UI thread that every test uses.
''' </summary>
Friend Module TestApp
    Private _ui As Form
    Private ReadOnly _started As New ManualResetEventSlim(False)

    ''' <summary>Runs the action on the program's UI thread and rethrows what it threw.</summary>
    Friend Sub OnUi(action As Action)
        StartUi()
        Dim failure As Exception = Nothing
        _ui.Invoke(Sub()
                       Try
                           action()
                       Catch ex As Exception
                           failure = ex
                       End Try
                   End Sub)
        If failure IsNot Nothing Then Throw New Exception("On the UI thread: " & failure.Message, failure)
    End Sub

    Friend Function OnUi(Of T)(f As Func(Of T)) As T
        Dim result As T
        OnUi(Sub() result = f())
        Return result
    End Function

    Private Sub StartUi()
        SyncLock _started
            If _ui IsNot Nothing Then Return
            Dim t As New Thread(Sub()
                                    _ui = New Form With {.ShowInTaskbar = False}
                                    Dim h = _ui.Handle
                                    _started.Set()
                                    Application.Run()
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            _started.Wait()
        End SyncLock
    End Sub

    ''' <summary>Pumps the UI thread's messages for a while (Async Subs and timers finish).</summary>
    Friend Sub Pump(Optional ms As Integer = 300)
        Dim until = Now.AddMilliseconds(ms)
        While Now < until
            OnUi(Sub() Application.DoEvents())
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Waits until the condition holds, pumping messages; False on timeout.</summary>
    Friend Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim until = Now.AddSeconds(seconds)
        While Now < until
            If OnUi(condition) Then Return True
            Pump(100)
        End While
        Return False
    End Function

    Private _form As Form1
    ''' <summary>The program's main window (My.Forms.Form1, as RunApplication shows it), loaded once.</summary>
    Friend ReadOnly Property MainForm As Form1
        Get
            If _form Is Nothing Then
                OnUi(Sub()
                         Dim uApp As New AppData.AppDataBase(True, True)
                         ' As M_Main.SetupLogging, with the program's assembly (the test host is the entry assembly).
                         Logging.M_LoggingHelper.SetupLog(Logging.objLog, "AutoWOGenerationUI.Tests", True, 3, primaryAssembly:=GetType(Form1).Assembly, appData:=uApp)
                         GssLibrary.ProjectTools.M_Main.Initialize(Logging.objLog, uApp, , , TriState.UseDefault)
                         Logging.M_LoggingHelper.isRaiseExceptionSync = False
                         GssLibrary.Translation.GssTranslationProvider.Initialize(CInt(uApp.MenuIPM), CInt(uApp.Terminal), CInt(uApp.LC1), CInt(uApp.LC2))
                         GssDataHelpers.PartsHelper.Initialize(AutoWOGeneration.DataModel.ItemWrappers.LoadLock)
                         _form = Global.AutoWOGeneration.UI.My.MyProject.Forms.Form1
                         _form.Show()
                     End Sub)
                WaitFor(Function() _form.CurrentContent IsNot Nothing)
                Pump(1500)
            End If
            Return _form
        End Get
    End Property

    ''' <summary>Answers the next modal dialog (message box) that opens with the given result.</summary>
    Friend Sub AnswerNextDialog(answer As DialogResult)
        OnUi(Sub()
                 Dim known = Application.OpenForms.Cast(Of Form)().ToList()
                 Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                 AddHandler timer.Tick, Sub()
                                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                If Not known.Contains(f) AndAlso f.Modal Then
                                                    timer.Stop()
                                                    f.DialogResult = answer
                                                    Return
                                                End If
                                            Next
                                        End Sub
                 timer.Start()
             End Sub)
    End Sub

    ''' <summary>Runs a query on the test database (the one run.sh made from schema.sql and sample.sql).</summary>
    Friend Function Query(sql As String, ParamArray args() As Object) As DataTable
        Return New GSSEO.DataAccess.DB().GetDataTable(sql, args)
    End Function
End Module
