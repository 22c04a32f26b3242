' Reports the installed .NET Framework version of 4.5 or later. It reads the Release value under
' the NDP v4 Full key in the local machine's 32-bit registry view and maps that number to a
' version label.
Imports Microsoft.Win32

Public Class DotNetVersion
    Public Shared Function Get45PlusFromRegistry() As String
        Using ndpKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")
            ' If the key or its Release value is missing, the result is an empty string rather
            ' than a label. Otherwise CInt converts the stored value.
            If ndpKey IsNot Nothing AndAlso ndpKey.GetValue("Release") IsNot Nothing Then
                Return CheckFor45PlusVersion(CInt(ndpKey.GetValue("Release")))
            Else
                Return String.Empty
            End If
        End Using
    End Function

    Private Shared Function CheckFor45PlusVersion(releaseKey As Integer) As String
        ' Thresholds are tested from highest to lowest, so the first match wins. For example, a
        ' release of 461814 fails 528040, passes 461808 and returns 4.7.2. A value below 378389
        ' falls through to the final message.
        If (releaseKey >= 528040) Then
            Return "4.8 or later"
        End If
        If (releaseKey >= 461808) Then
            Return "4.7.2"
        End If
        If (releaseKey >= 461308) Then
            Return "4.7.1"
        End If
        If (releaseKey >= 460798) Then
            Return "4.7"
        End If
        If (releaseKey >= 394802) Then
            Return "4.6.2"
        End If
        If (releaseKey >= 394254) Then
            Return "4.6.1"
        End If
        If (releaseKey >= 393295) Then
            Return "4.6"
        End If
        If (releaseKey >= 379893) Then
            Return "4.5.2"
        End If
        If (releaseKey >= 378675) Then
            Return "4.5.1"
        End If
        If (releaseKey >= 378389) Then
            Return "4.5"
        End If
        ' This line should never execute. A non-null release key should mean    
        ' that 4.5 or later is installed.    
        Return "No 4.5 or later version detected"
    End Function
End Class
