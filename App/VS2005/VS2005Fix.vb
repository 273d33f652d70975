' Defines event argument types shaped like those of a background worker: a start argument with a
' settable result and cancel flag, a progress report, and completion data.
' RunWorkerCompletedEventArgs stores its result in the base UserState field. Reading Result first
' rethrows any recorded cancellation or error.
Namespace VS2005
    Public Class DoWorkEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Private _Result As Object

        ''' <summary>
        ''' Set once by the constructor and read-only afterwards for handlers.
        ''' </summary>
        Public ReadOnly Argument As Object

#Region "Methods"
        Public Property Result() As Object
            Get
                Return _Result
            End Get
            Set(ByVal value As Object)
                _Result = value
            End Set
        End Property
#End Region

#Region "Constructors"
        Public Sub New(ByVal argument As Object)
            Me.Argument = argument
        End Sub
#End Region
    End Class

    Public Class ProgressChangedEventArgs
        Inherits System.EventArgs

        Public ReadOnly ProgressPercentage As Integer
        Public ReadOnly userState As Object

#Region "Constructors"
        Public Sub New(ByVal percentage As Integer, ByVal userState As Object)
            Me.ProgressPercentage = percentage
            Me.userState = userState
        End Sub

#End Region
    End Class


    Public Class AsyncCompletedEventArgs
        Inherits System.EventArgs

        Public ReadOnly [Error] As System.Exception
        Public ReadOnly Cancelled As Boolean
        Public ReadOnly UserState As Object

#Region "Methods"
        Protected Sub RaiseExceptionIfNecessary()
            ' Cancellation is checked before the error, so an operation that was both cancelled
            ' and failed raises InvalidOperationException, not the wrapped error.
            If (Cancelled = True) Then
                Throw New InvalidOperationException("Operation has been cancelled.")
            End If
            If ([Error] Is Nothing = False) Then
                ' The stored exception becomes the InnerException of the
                ' TargetInvocationException.
                Throw New System.Reflection.TargetInvocationException([Error])
            End If
        End Sub
#End Region

#Region "Constructors"
        Public Sub New(ByVal runException As System.Exception, ByVal cancel As Boolean, ByVal userState As Object)
            [Error] = Nothing
            [Error] = runException
            Cancelled = cancel
            Me.UserState = userState
        End Sub
#End Region
    End Class

    Public Class RunWorkerCompletedEventArgs
        Inherits AsyncCompletedEventArgs

#Region "Methods"
        ''' <summary>
        ''' Returns UserState because the constructor passes the result into that base field. Access
        ''' throws first when Cancelled is True or Error is set.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                RaiseExceptionIfNecessary()
                Return UserState
            End Get
        End Property
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Base UserState receives result, so this type has no user state separate from the result.
        ''' </summary>
        Public Sub New(ByVal result As Object, ByVal runException As System.Exception, ByVal cancel As Boolean)
            MyBase.New(runException, cancel, result)
        End Sub
#End Region
    End Class

End Namespace
