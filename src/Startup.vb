''' <summary>
''' Starting a program at logon, through its value under the current user's Run key.
''' </summary>
Module Startup
    Private Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>
    ''' True only when the Run value of this name holds this path.
    ''' </summary>
    Function IsStartup(ByVal name As String, ByVal path As String) As Boolean
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RunKey)
            Return key IsNot Nothing AndAlso CStr(key.GetValue(name)) = path
        End Using
    End Function

    Sub RunAtStartup(ByVal name As String, ByVal path As String)
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RunKey)
            key.SetValue(name, path)
        End Using
    End Sub

    Sub RemoveFromStartup(ByVal name As String)
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RunKey, True)
            If key IsNot Nothing Then key.DeleteValue(name, False)
        End Using
    End Sub
End Module
