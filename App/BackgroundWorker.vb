' If using the .NET 1.x framework the BackgroundWorker control is not
' available. Instead it must be created.
'
' If .NET framework 2.0 (or higher) is used, this derived class still works
' and externally it can be accessed as the standard BackgroundWorker.
' However, internally it uses the base BackgroundWorker to do the actual work.

#Region ".NET 1.x Framework"

<ToolboxBitmap(GetType(VS2005.BackgroundWorker))> _
Public Class BackgroundWorker
    Inherits VS2005.BackgroundWorker

    ' These events replace the base events and pass the derived argument types.
    Public Shadows Event DoWork As DoWorkEventHandler
    Public Shadows Event ProgressChanged As ProgressChangedEventHandler
    Public Shadows Event RunWorkerCompleted As RunWorkerCompletedEventHandler

    ''' <summary>
    ''' The arguments always reach DoWork as one Object array, even for a single value; with no
    ''' arguments it is an empty array.
    ''' </summary>
    Public Sub RunWorkerAsync(ParamArray arguments As Object())
        MyBase.RunWorkerAsync(arguments)
    End Sub

    ' This callback fires on the thread the BackgroundWorker was created.
    ' Map it to the external event RunWorkerCompleted.
    Private Sub BackgroundWorker_RunWorkerCompleted(sender As Object, e As VS2005.RunWorkerCompletedEventArgs) Handles MyBase.RunWorkerCompleted
        If RunWorkerCompletedEvent IsNot Nothing Then
            Dim result As Object = Nothing

            ' Reading Result on the base arguments throws when the work was cancelled or failed,
            ' so it is read only on success; otherwise subscribers get Nothing.
            If Not (e.Cancelled OrElse e.Error IsNot Nothing) Then
                result = e.Result
            End If
            ProcessDelegate(RunWorkerCompletedEvent, Me, New RunWorkerCompletedEventArgs(result, e.[Error], e.Cancelled))
        End If
    End Sub

    '  This callback fires on the non-UI thread. Map it to the external
    '  event DoWork, and handle the cancel and result cases.
    Private Sub BackgroundWorker_DoWork(sender As Object, e As VS2005.DoWorkEventArgs) Handles MyBase.DoWork
        If DoWorkEvent IsNot Nothing Then
            Dim args As New DoWorkEventArgs(e.Argument)
            ' DoWork handlers run directly on the worker thread and are never marshalled, unlike
            ' the other two events.
            RaiseEvent DoWork(sender, args)
            e.Cancel = args.Cancel
            If Not e.Cancel Then
                ' A cancelled run passes no result on, in line with the check in the completion
                ' handler.
                e.Result = args.Result
            End If
        End If
    End Sub

    ' This callback fires on the thread the BackgroundWorker was created.
    ' Map it so that it fires on the calling thread.
    Private Sub BackgroundWorker_ProgressChanged(sender As Object, e As VS2005.ProgressChangedEventArgs) Handles MyBase.ProgressChanged
        If ProgressChangedEvent IsNot Nothing Then
            ' The user state is passed on with the percentage.
            ProcessDelegate(ProgressChangedEvent, Me, New ProgressChangedEventArgs(e.ProgressPercentage, e.userState))
        End If
    End Sub

    Private Sub ProcessDelegate(delegateToProcess As [Delegate], ParamArray args As Object())
        If delegateToProcess Is Nothing Then
            Return
        End If

        ' Each handler is dispatched on its own so that each can be marshalled to its own target's
        ' thread.
        For Each d As [Delegate] In delegateToProcess.GetInvocationList()
            ' Detect the type of invocation required by the delegate, based on its target type.
            InvokeDelegate(d, args)
        Next
    End Sub

    Private Sub InvokeDelegate(delegateToInvoke As [Delegate], args As Object())
        Dim SynchronizeInvokeTarget As System.ComponentModel.ISynchronizeInvoke = Nothing
        If GetType(System.ComponentModel.ISynchronizeInvoke).IsInstanceOfType(delegateToInvoke.Target) Then
            SynchronizeInvokeTarget = CType(delegateToInvoke.Target, System.ComponentModel.ISynchronizeInvoke)
        End If
        If SynchronizeInvokeTarget IsNot Nothing Then
            If Not SynchronizeInvokeTarget.InvokeRequired Then
                ' Already on the right thread, call the method directly.
                delegateToInvoke.DynamicInvoke(args)
            Else
                Try
                    ' Invoke blocks the calling thread until the handler has run on the target's
                    ' thread.
                    SynchronizeInvokeTarget.Invoke(delegateToInvoke, args)
                Catch ex As Exception

                End Try
            End If
        Else
            ' For all other targets, invoke the method directly on the target.
            ' This leaves the marshalling issues for the given context to the target.
            delegateToInvoke.DynamicInvoke(args)
        End If
    End Sub

End Class

#End Region

' These classes give names for our arguments in DoWork()
Public Class DoWorkEventArgs
    Inherits VS2005.DoWorkEventArgs
    Public Sub New(argument As Object)
        MyBase.New(argument)
    End Sub
End Class

' These classes give names for our arguments in ProgressChanged()
Public Class ProgressChangedEventArgs
    Inherits VS2005.ProgressChangedEventArgs
    Public Sub New(percentage As Integer, userState As Object)
        MyBase.New(percentage, userState)
    End Sub
End Class
