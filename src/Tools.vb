''' <summary>
''' Wraps MsgBox so callers show an information-style dialog that always carries the same fixed
''' window title.
''' </summary>
Module Tools
    ' MessageBox (s. function)
    Public Sub messageBox(ByVal message As String)
        MsgBox(message, MsgBoxStyle.Information, "K8055 Voltage Recorder")
    End Sub
End Module
