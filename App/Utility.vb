''' <summary>
''' Shows error message boxes prefixed "Error:" and nests an empty Configuration class.
''' </summary>
Public Class Utility
    Public Shared Sub ShowError(ByVal message As String)
        MsgBox("Error:" & vbCrLf & message, MsgBoxStyle.Exclamation, "Error")
    End Sub

    Public Class Configuration
        Public Sub New()
        End Sub
    End Class
End Class
