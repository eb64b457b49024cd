' Shows message and input boxes either on the calling thread or, for the async variants, on a
' thread-pool thread started through delegate BeginInvoke. Each async start raises a counter. On
' completion the wrapper lambda hands the IAsyncResult to a Process method, which calls EndInvoke
' for the result, passes it to the optional callback and then lowers the counter. Caption text
' falls back to a program name and version string that is built once and kept in a public field.
Namespace VBHelper
    Public Module M_MessageBoxHelper

#Region "MessageBox"

        ''' <summary>
        ''' Signature matches ShowSyncMessageBox so that method can be bound and run asynchronously
        ''' through BeginInvoke.
        ''' </summary>
        Private Delegate Function ShowMessageBoxDelegate(ByVal message As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal images As MessageBoxIcon) As DialogResult
        ''' <summary>
        ''' Pending async message boxes. It is changed only through Interlocked and read without
        ''' locking by the count functions.
        ''' </summary>
        Private AsyncMessageBoxCount As Int32 = 0
        Public DefaultMessageBoxCaption As String = Nothing

        Public Function ShowSyncMessageBox(Optional message As String = "", Optional caption As String = Nothing, Optional buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional images As MessageBoxIcon = MessageBoxIcon.Question) As DialogResult
            Dim txt As String = If(message Is Nothing, "", message)
            Dim cpt As String = GetDefaultMessageBoxCaption(caption)
            Return MessageBox.Show(txt, cpt, buttons, images)
        End Function

        Public Delegate Sub ProcessAsyncMessageBoxDelegate(ByVal result As DialogResult)

        Public Sub ShowAsyncMessageBox(Optional message As String = "", Optional caption As String = Nothing, Optional buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional images As MessageBoxIcon = MessageBoxIcon.Question, Optional ByRef asyncResult As IAsyncResult = Nothing, Optional callback As ProcessAsyncMessageBoxDelegate = Nothing)
            ' A new box starts only when the caller's handle is Nothing or already finished. A
            ' caller reusing one ByRef variable therefore gets at most one open box from it, and
            ' further requests are dropped silently.
            If asyncResult Is Nothing OrElse asyncResult.IsCompleted Then
                ' The lambda carries the caller's callback into the completion path. The async
                ' state argument is unused.
                asyncResult = (New ShowMessageBoxDelegate(AddressOf ShowSyncMessageBox)).BeginInvoke(message, caption, buttons, images,
                               Sub(x) ProcessMessageBoxAsync(x, callback), Nothing)
                Threading.Interlocked.Increment(AsyncMessageBoxCount)
            End If
        End Sub

        Private Function GetAsyncMessageBoxResult(ByVal iasyncResult As IAsyncResult) As DialogResult
            ' The IAsyncResult from a delegate's BeginInvoke is a Remoting AsyncResult whose
            ' AsyncDelegate is the original delegate, so EndInvoke can fetch the DialogResult or
            ' rethrow what the box threw.
            Dim asyncResult As System.Runtime.Remoting.Messaging.AsyncResult = CType(iasyncResult, System.Runtime.Remoting.Messaging.AsyncResult)
            Dim del As ShowMessageBoxDelegate = CType(asyncResult.AsyncDelegate, ShowMessageBoxDelegate)
            Return del.EndInvoke(asyncResult)
        End Function

        Private Sub ProcessMessageBoxAsync(ByVal iasyncResult As IAsyncResult, ByVal callback As ProcessAsyncMessageBoxDelegate)
            ' This runs on the pool thread that showed the box, so the callback does not run on
            ' the UI thread.
            Dim result As DialogResult = GetAsyncMessageBoxResult(iasyncResult)
            If Not callback Is Nothing Then _
            callback(result)
            ' Decrementing after the callback keeps the box counted while the callback runs, so
            ' CheckForAsyncMessageBoxes also waits for it.
            Threading.Interlocked.Decrement(AsyncMessageBoxCount)
        End Sub

        Public Function GetAsyncMessageBoxCount() As Int32
            Return AsyncMessageBoxCount
        End Function

#End Region

#Region "InputBox"

        Private Delegate Function ShowInputBoxDelegate(ByVal prompt As String, ByVal title As String, defaultResponse As String,
                                                       xPos As Int32, yPos As Int32) As String
        Private AsyncInputBoxCount As Int32 = 0

        Public Function ShowSyncInputBox(ByVal prompt As String, Optional title As String = Nothing, Optional defaultResponse As String = "",
                                         Optional xPos As Int32 = -1, Optional yPos As Int32 = -1) As String
            Dim txt As String = If(prompt Is Nothing, "", prompt)
            Dim cpt As String = GetDefaultMessageBoxCaption(title)
            Dim resp As String = If(defaultResponse Is Nothing, "", defaultResponse)
            ' With the -1 defaults, InputBox centres the dialog rather than placing it at the
            ' given coordinates.
            Return InputBox(txt, cpt, resp, xPos, yPos)
        End Function

        Public Delegate Sub ProcessAsyncInputBoxDelegate(ByVal result As String)

        Public Sub ShowAsyncInputBox(ByVal prompt As String, Optional title As String = Nothing, Optional defaultResponse As String = "",
                                     Optional xPos As Int32 = -1, Optional yPos As Int32 = -1, Optional ByRef asyncResult As IAsyncResult = Nothing,
                                     Optional callback As ProcessAsyncInputBoxDelegate = Nothing)
            ' Same one-open-dialog-per-handle guard as the message box path.
            If asyncResult Is Nothing OrElse asyncResult.IsCompleted Then
                asyncResult = (New ShowInputBoxDelegate(AddressOf ShowSyncInputBox)).BeginInvoke(prompt, title, defaultResponse, xPos, yPos,
                               Sub(x) ProcessInputBoxAsync(x, callback), Nothing)
                Threading.Interlocked.Increment(AsyncInputBoxCount)
            End If
        End Sub

        Private Function GetAsyncInputBoxResult(ByVal iasyncResult As IAsyncResult) As String
            Dim asyncResult As System.Runtime.Remoting.Messaging.AsyncResult = CType(iasyncResult, System.Runtime.Remoting.Messaging.AsyncResult)
            Dim del As ShowInputBoxDelegate = CType(asyncResult.AsyncDelegate, ShowInputBoxDelegate)
            Return del.EndInvoke(asyncResult)
        End Function

        Private Sub ProcessInputBoxAsync(ByVal iasyncResult As IAsyncResult, ByVal callback As ProcessAsyncInputBoxDelegate)
            Dim result As String = GetAsyncInputBoxResult(iasyncResult)
            If Not callback Is Nothing Then _
            callback(result)
            Threading.Interlocked.Decrement(AsyncInputBoxCount)
        End Sub

        Public Function GetAsyncInputBoxCount() As Int32
            Return AsyncInputBoxCount
        End Function

#End Region

        Private Function GetDefaultMessageBoxCaption(Optional caption As String = Nothing) As String
            ' A blank or whitespace default is rebuilt on each call, and a caller may preset the
            ' field to override it.
            If DefaultMessageBoxCaption Is Nothing OrElse String.IsNullOrWhiteSpace(DefaultMessageBoxCaption) Then
                DefaultMessageBoxCaption = $"{GssLibrary.ProjectTools.VBHelper.M_VBHelper.GetProgramInfo().Name} ({GssLibrary.ProjectTools.VBHelper.M_VBHelper.GetProgramInfo().Version.ToString})"
            End If

            Dim cpt As String = caption
            If caption Is Nothing OrElse String.IsNullOrWhiteSpace(caption) Then
                cpt = DefaultMessageBoxCaption
            End If
            Return cpt
        End Function

        Public Function GetAsyncDialogsCount() As Int32
            ' Sum of pending async input boxes and message boxes.
            Return GetAsyncInputBoxCount() + GetAsyncMessageBoxCount()
        End Function

        Public Sub CheckForAsyncMessageBoxes(Optional waitMS As Int32 = 15000, Optional sleepIntervalMS As Int32 = 100)
            ' Loops CInt(waitMS / sleepIntervalMS) + 1 times. With the defaults that is 15000 /
            ' 100 = 150, giving checks 0 through 150 and at most about 15 seconds of sleep. Only
            ' message boxes are counted here. A zero interval makes the Double division infinite,
            ' so CInt throws an OverflowException.
            For i = 0 To CInt(waitMS / sleepIntervalMS)
                If GetAsyncMessageBoxCount() = 0 Then Exit Sub
                Threading.Thread.Sleep(sleepIntervalMS)
            Next
        End Sub

    End Module
End Namespace
