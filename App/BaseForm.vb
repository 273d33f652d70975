''' <summary>
''' The screens that the main window opens inside itself. Each one overrides ShowForm, which
''' receives the caller's table of values and shows the screen.
''' </summary>
Public Class BaseForm
    Inherits System.Windows.Forms.Form

    Public Overridable Sub ShowForm(ByVal hashtable As Hashtable)
        Me.Show()
    End Sub
End Class

''' <summary>
''' Outcome of a service call made by a background worker: None while it runs normally, Cancel
''' when the call failed and the run was cancelled.
''' </summary>
Public Enum LoginStatus
    None = 0
    Cancel = 3
End Enum
