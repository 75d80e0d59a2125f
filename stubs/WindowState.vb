' Stand-in for one member of Mono's class library: Mono's Form.WindowState asks the X server, where a
' minimized window that is hidden at once reads back as Normal (the window manager had no time to
' iconify it). Windows keeps the state the program set. Compiled into the program only off
' Windows, it answers a hidden form's state from what the program set.

Namespace My
    Partial Friend Class MyApplication
        Private Sub WindowState_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            WindowStateStandIn.PutInPlace()
        End Sub
    End Class
End Namespace

Public Class WindowStateStandIn

    Public Shared Sub PutInPlace()
        Dim Prefix As Reflection.MethodInfo = GetType(WindowStateStandIn).GetMethod("WindowStatePrefix", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim Patcher As New HarmonyLib.Harmony("YourIP.WindowState")
        Patcher.Patch(GetType(Form).GetProperty("WindowState").GetGetMethod(), New HarmonyLib.HarmonyMethod(Prefix))
    End Sub

    Private Shared Function WindowStatePrefix(__instance As Form, ByRef __result As FormWindowState, ByRef ___window_state As FormWindowState) As Boolean
        If __instance.Visible Then Return True
        __result = ___window_state
        Return False
    End Function
End Class
