' Stand-in for one member of Mono's class library: here Mono's Process.Start fails with "Cannot
' find the specified file" for a URL (https:, mailto:) instead of handing it to the desktop's
' browser launcher. Compiled into the program only off Windows, it hands such a URL to xdg-open.

Namespace My
    Partial Friend Class MyApplication
        Private Sub ShellExecute_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ShellExecuteStandIn.PutInPlace()
        End Sub
    End Class
End Namespace

Public Class ShellExecuteStandIn

    Public Shared Sub PutInPlace()
        Dim Target As Reflection.MethodInfo = GetType(Process).GetMethod("StartWithShellExecuteEx", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If Target Is Nothing Then Exit Sub
        Dim Prefix As Reflection.MethodInfo = GetType(ShellExecuteStandIn).GetMethod("ShellExecutePrefix", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim Patcher As New HarmonyLib.Harmony("YourIP.ShellExecute")
        Patcher.Patch(Target, New HarmonyLib.HarmonyMethod(Prefix))
    End Sub

    Private Shared Function ShellExecutePrefix(startInfo As ProcessStartInfo, ByRef __result As Boolean) As Boolean
        If Not Text.RegularExpressions.Regex.IsMatch(startInfo.FileName, "^[a-zA-Z][a-zA-Z0-9+.-]+:") Then Return True
        Dim Launcher As New ProcessStartInfo("xdg-open", """" & startInfo.FileName.Replace("""", "%22") & """") With {.UseShellExecute = False}
        Process.Start(Launcher).Dispose()
        __result = True
        Return False
    End Function
End Class
