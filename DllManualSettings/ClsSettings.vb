Imports Microsoft.Win32

''' <summary>
''' Per-user settings of the embedded Internet Explorer control that the launcher needs: the online
''' activation page is shown by a WebBrowser, which runs in the old IE7 mode unless the program is
''' listed for a newer mode, and which prints a page footer unless the footer is empty. Each call
''' returns 1 when the setting was written and 0 when the registry refused it.
''' </summary>
Public Class ClsSettings
    ''' <summary>Runs this program's WebBrowser controls in IE11 mode.</summary>
    Public Function ChangeSettings() As Integer
        Return SetValue("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION",
                        AppDomain.CurrentDomain.FriendlyName, 11001)
    End Function

    ''' <summary>Prints pages from the WebBrowser without a footer.</summary>
    Public Function ChangeSettings1() As Integer
        Return SetValue("Software\Microsoft\Internet Explorer\PageSetup", "footer", "")
    End Function

    Private Function SetValue(ByVal KeyPath As String, ByVal Name As String, ByVal Value As Object) As Integer
        Try
            Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath)
                Key.SetValue(Name, Value)
            End Using
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
