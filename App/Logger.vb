Imports System.Xml
Imports System.Xml.XPath ' XPath Classes
Imports System.IO

''' <summary>
''' Appends tab-separated, timestamped lines to a file named by the year followed by MMdd, such as
''' year &amp; "0305.log". The name is fixed when the Logger is created, so it keeps the same file
''' after midnight.
''' </summary>
Public Class Logger

    ''' <summary>
    ''' Represents the Logger Object to assigned locations for the log file
    ''' </summary>
    ''' <remarks></remarks>
    Private LogDirectory As String = ""
    Private LogFilename As String = ""
    Private LogFullFilename As String = ""

#Region "Constructors"
    Public Sub New()
        LogDirectory = ""
        ' An empty directory puts the file in the process's current directory.
        LogFilename = GenFilename(".log")
        LogFullFilename = LogDirectory & LogFilename
    End Sub
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="LogPath">This is the directory to write to</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal LogPath As String)
        LogDirectory = LogPath
        LogFilename = GenFilename(".log")
        ' LogPath is joined as-is, so it needs a trailing separator.
        LogFullFilename = LogPath & LogFilename
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Get or Set the Path for the Logging Method
    ''' </summary>
    ''' <remarks></remarks>
    Protected Friend Property Path()
        Set(ByVal value)
            LogDirectory = value
            LogFullFilename = value & Filename
        End Set
        Get
            Return LogDirectory
        End Get
    End Property

    Protected Friend Property Filename()
        Set(ByVal value)
            LogFilename = value
            LogFullFilename = LogDirectory & value
        End Set
        Get
            Return LogFilename
        End Get
    End Property

    Protected Friend ReadOnly Property FullFilename()
        Get
            Return LogFullFilename
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Worker method for the Logger object.
    ''' </summary>
    ''' <param name="info">This is the object to write</param>
    ''' <remarks></remarks>
    Private Sub Info(ByVal info)
        Dim LogDirInfo As New DirectoryInfo(If(LogDirectory = "", ".", LogDirectory))
        Dim Filename As String = LogFullFilename
        'Check for the existence of the logfile
        If File.Exists(Filename) Then
            Try
                Using LogFile As New FileStream(Filename, FileMode.Append, FileAccess.Write)
                    Dim LogStream As New StreamWriter(LogFile)
                    'Write the info of the file
                    LogStream.WriteLine(DateTime.Now & ControlChars.Tab & info.ToString())
                    LogStream.Close()
                    LogFile.Close()
                End Using
                ' A log file that cannot be written cannot take that failure either, so it is dropped.
            Catch dEx As DirectoryNotFoundException
            Catch fEx As FileNotFoundException
            Catch ex As Exception
            End Try
        Else
            '************************************************************
            '   if we get here, it's because the file doesn't exist
            '************************************************************
            Try
                ' Creates the whole directory path; it does nothing if the directory already
                ' exists.
                LogDirInfo = Directory.CreateDirectory(LogDirInfo.FullName)
                Using LogFile As FileStream = File.Create(Filename)
                    Dim LogStream As New StreamWriter(LogFile)
                    'Write the info of the file
                    LogStream.WriteLine(DateTime.Now & ControlChars.Tab & info.ToString())
                    LogStream.Close()
                    LogFile.Close()
                End Using
            Catch fENotFoundException As FileNotFoundException
            Catch dENotFoundException As DirectoryNotFoundException
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This method writes the Errors to the log
    ''' </summary>
    ''' <param name="ex">An exception Object</param>
    ''' <remarks></remarks>
    Public Sub Write(ByVal ex As Exception)
        'write the exceptions
        Try
            ' The last frame is the outermost method in the trace. File name and line number come
            ' only with debug symbols; otherwise they are Nothing and 0. An exception that was
            ' never thrown has no frames, so GetFrame returns Nothing and that error's own message
            ' is logged instead.
            Dim st As New System.Diagnostics.StackTrace(ex, True)
            'Formate the stack trace
            Dim ErrorFileName = st.GetFrame(st.FrameCount - 1).GetFileName
            Dim LineNumber = st.GetFrame(st.FrameCount - 1).GetFileLineNumber
            ' Fields are joined with no spaces, e.g. "Error InForm1.vbLine Number42Error
            ' Message...".
            Info("Error In" & ErrorFileName & "Line Number" & _
                LineNumber.ToString & "Error Message" & ex.Message)
        Catch StackTraceException As Exception
            Info(StackTraceException.Message)
        End Try
    End Sub

    Public Sub Write(ByVal message As String)
        Try
            Info(message)
        Catch ex As Exception
            Info(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the whole file, or "" when it is missing or cannot be read.
    ''' </summary>
    Public Function Read() As String
        Try
            ' get location of the log
            Dim LogDirInfo As New DirectoryInfo(If(LogDirectory = "", ".", LogDirectory))
            Dim Filename As String = LogFullFilename
            Dim Entries As String = ""


            'read the info 
            If File.Exists(Filename) Then
                Try
                    Dim LogFile As New FileStream(Filename, FileMode.Open, FileAccess.Read)
                    Dim LogReader As New StreamReader(LogFile)
                    Entries = LogReader.ReadToEnd()
                    LogReader.Close()
                    LogFile.Close()
                    Return Entries
                Catch ex As Exception
                    Return ""
                End Try

            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try


    End Function

    Shared Function GenFilename(ByVal ext As String, Optional ByVal FullDate As Boolean = False) As String
        If FullDate = True Then
            ' FullDate adds time down to ten-thousandths of a second, e.g. year & "0305143015" &
            ' "1234" & ext.
            Return DateTime.Now.Year.ToString() & DateTime.Now.ToString("MMddHHmmssffff") & ext
        Else
            Return DateTime.Now.Year.ToString() & DateTime.Now.ToString("MMdd") & ext
        End If
    End Function
#End Region

End Class
