' Writes per-user registry DWORD values that control Windows thumbnail caching, driven by a single
' command-line switch: 1 for -disablethumbs, 0 for -enablethumbs. Both keys are created first if
' absent, and then opened writable one after the other. The network-folder policy value is written
' on any major version 6, and the Advanced value only when the minor version is above 1.
Imports Microsoft.Win32.Registry
Imports System.Environment

Module Module1

    <STAThread()> _
    Sub main()
        Dim regk As Microsoft.Win32.RegistryKey

        ' Command() returns the whole argument string, so the switch must be the sole argument and
        ' match exactly; anything else changes nothing.
        If Command() = "-disablethumbs" Or Command() = "-enablethumbs" Then
            ' Create each key where it is missing, so that OpenSubKey below finds it.
            If CurrentUser.OpenSubKey("Software\Policies\Microsoft\Windows\Explorer\") Is Nothing Then
                CurrentUser.CreateSubKey("Software\Policies\Microsoft\Windows\Explorer\")
            End If

            If CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced\") Is Nothing Then
                CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced\")
            End If

            ' For example, version 6.1 sets only the policy value, while 6.2 also sets
            ' DisableThumbnailCache.
            If Command() = "-disablethumbs" And OSVersion.Version.Major = 6 Then
                regk = CurrentUser.OpenSubKey("Software\Policies\Microsoft\Windows\Explorer\", True)
                regk.SetValue("DisableThumbsDBOnNetworkFolders", 1, Microsoft.Win32.RegistryValueKind.DWord)
                If OSVersion.Version.Minor > 1 Then
                    ' The first key is closed before regk is reused for the second.
                    regk.Close()
                    regk = CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced\", True)
                    regk.SetValue("DisableThumbnailCache", 1, Microsoft.Win32.RegistryValueKind.DWord)
                End If

            End If

            If Command() = "-enablethumbs" And OSVersion.Version.Major = 6 Then
                regk = CurrentUser.OpenSubKey("Software\Policies\Microsoft\Windows\Explorer\", True)
                regk.SetValue("DisableThumbsDBOnNetworkFolders", 0, Microsoft.Win32.RegistryValueKind.DWord)
                If OSVersion.Version.Minor > 1 Then
                    regk.Close()
                    regk = CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced\", True)
                    regk.SetValue("DisableThumbnailCache", 0, Microsoft.Win32.RegistryValueKind.DWord)
                End If
            End If

            ' regk stays Nothing when the major version is not 6.
            If regk IsNot Nothing Then
                regk.Close()
            End If
        End If

    End Sub

End Module
