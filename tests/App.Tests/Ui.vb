Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' Closes the message boxes (on any thread) that the code under test shows, keeping each one's
''' caption and text, and any other dialog for which CloseWhen answers True or throws (its error
''' is kept too).
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Public CloseWhen As Func(Of Form, Boolean) = Function(f) False
    Private ReadOnly scanTimer As Threading.Timer

    Public Sub New()
        scanTimer = New Threading.Timer(AddressOf Scan, Nothing, 300, 300)
    End Sub

    Private Sub Scan(ByVal state As Object)
        Try
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If f.IsHandleCreated AndAlso f.Visible Then f.BeginInvoke(New Action(Sub() CloseIfDue(f)))
            Next
        Catch ex As InvalidOperationException
        End Try
    End Sub

    Private Sub CloseIfDue(ByVal f As Form)
        If f.IsDisposed OrElse Not f.Visible Then Return
        Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If text IsNot Nothing Then
            SyncLock Seen
                Seen.Add(f.Text & vbLf & text.GetValue(f))
            End SyncLock
            f.Close()
        Else
            Try
                If CloseWhen(f) Then f.Close()
            Catch ex As Exception
                SyncLock Seen
                    Seen.Add(ex.Message)
                End SyncLock
                f.Close()
            End Try
        End If
    End Sub

    Public Function Count() As Integer
        SyncLock Seen
            Return Seen.Count
        End SyncLock
    End Function

    Public Function All() As String
        SyncLock Seen
            Return String.Join(vbLf & "--" & vbLf, Seen)
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        scanTimer.Dispose()
    End Sub
End Class

Public Module Ui
    ''' <summary>Runs the message loop of this thread until the condition holds; False on time-out.</summary>
    Public Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Date.Now < until
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
    Private service As Process

    ''' <summary>
    ''' Starts the service stand-in on the port that the config names (also on 127.0.0.2, for the
    ''' proxy), once; with settings, anew.
    ''' </summary>
    Public Sub StartService(ByVal ParamArray settings As String())
        If settings.Length > 0 Then StopService()
        If service IsNot Nothing AndAlso Not service.HasExited Then Return
        If Listening() Then Return
        Dim dll As String = Path.Combine(Root, "stubs", "service", "bin", "Debug", "net10.0", "ServiceStub.dll")
        service = Process.Start(New ProcessStartInfo("dotnet", """" & dll & """" & " --Hosts=127.0.0.1;127.0.0.2 " & String.Join(" ", settings)) With {.UseShellExecute = False})
        Pump(AddressOf Listening, 30)
    End Sub

    Public Sub StopService()
        If service IsNot Nothing AndAlso Not service.HasExited Then service.Kill() : service.WaitForExit()
        service = Nothing
    End Sub

    Public Function Listening() As Boolean
        Try
            Using client As New TcpClient("127.0.0.1", 8731)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Signs in through a new login window as the user would (Enter in the password box); answers
    ''' whether the main window opened.
    ''' </summary>
    Public Function SignIn(ByVal user As String, ByVal password As String, Optional ByVal dialogs As Dialogs = Nothing, Optional ByVal login As frmLogin = Nothing) As Boolean
        If login Is Nothing Then login = New frmLogin
        StartService()
        Fill(login, user, password)
        login.txtPassword.Focus()
        login.GetType().GetMethod("txtPassword_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(login, {login.txtPassword, New KeyEventArgs(Keys.Enter)})
        Dim seen As Integer = If(dialogs Is Nothing, 0, dialogs.Count())
        Pump(Function() Not login.Visible OrElse (dialogs IsNot Nothing AndAlso dialogs.Count() > seen) OrElse login.btnStart.Enabled)
        Pump(Function() Not login.Visible OrElse (dialogs IsNot Nothing AndAlso dialogs.Count() > seen), 3)
        Return Not login.Visible
    End Function

    ''' <summary>Shows the login window with the user and password typed in.</summary>
    Public Sub Fill(ByVal login As frmLogin, ByVal user As String, ByVal password As String)
        login.Show()
        login.txtUsername.Text = user
        login.txtPassword.Text = password
    End Sub

    Public Function MainWindow() As frmMain
        Return Application.OpenForms.OfType(Of frmMain).Single()
    End Function

    ''' <summary>The temporary folders that the tests made; the runner deletes them at the end.</summary>
    Public ReadOnly TempFolders As New List(Of String)

    Public Function NewTempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "apptests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        TempFolders.Add(folder)
        Return folder
    End Function

    ''' <summary>Makes a fresh XML folder from the named files in tests/data, with the six derived folders.</summary>
    Public Function MakeXmlFolder(ByVal ParamArray files As String()) As String
        Dim folder As String = NewTempFolder() & "/"
        For Each f As String In files
            File.Copy(Path.Combine(Root, "tests", "data", f), folder & f)
        Next
        GlobalConfig.XMLPath = folder
        GlobalConfig.LogTargetSentPath = folder & "Sent/"
        GlobalConfig.LogPath = folder & "Log/"
        GlobalConfig.LogTargetErrorPath = folder & "Error/"
        GlobalConfig.LogTargetOutboxPath = folder & "Outbox/"
        GlobalConfig.LogDestPath = folder & "Dest/"
        GlobalConfig.LogDestSentPath = folder & "DestSent/"
        For Each d As String In {"Sent", "Log", "Error", "Outbox", "Dest", "DestSent"}
            Directory.CreateDirectory(folder & d)
        Next
        Return folder
    End Function
End Module

Public Module Reflect
    ''' <summary>Calls a private member of the program's class, as its own handlers do.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static
        Dim type As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Try
            Return type.GetMethod(name, flags).Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function
End Module
