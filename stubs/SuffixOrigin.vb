' Stand-in for one member of Mono's class library: on Linux, Mono's
' UnicastIPAddressInformation.SuffixOrigin throws NotImplementedException. Compiled into the
' program only off Windows, it answers from the system's own flags for the address: an address
' that `ip -o address` marks "dynamic" came from DHCP, any other was set by hand.

Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            SuffixOriginStandIn.PutInPlace()
        End Sub
    End Class
End Namespace

Public Class SuffixOriginStandIn

    ''' <summary>
    ''' Patches the getter with Harmony; a runtime without Mono's Linux class is left as it is.
    ''' </summary>
    Public Shared Sub PutInPlace()
        Dim Target As Type = GetType(Net.NetworkInformation.UnicastIPAddressInformation).Assembly.GetType("System.Net.NetworkInformation.LinuxUnicastIPAddressInformation")
        If Target Is Nothing Then Exit Sub
        Dim Prefix As Reflection.MethodInfo = GetType(SuffixOriginStandIn).GetMethod("SuffixOriginPrefix", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim Patcher As New HarmonyLib.Harmony("YourIP.SuffixOrigin")
        Patcher.Patch(Target.GetProperty("SuffixOrigin").GetGetMethod(), New HarmonyLib.HarmonyMethod(Prefix))
    End Sub

    Private Shared Function SuffixOriginPrefix(__instance As Net.NetworkInformation.UnicastIPAddressInformation, ByRef __result As Net.NetworkInformation.SuffixOrigin) As Boolean
        Dim Address As String = __instance.Address.ToString()
        __result = Net.NetworkInformation.SuffixOrigin.Manual
        Using IpCommand As Process = Process.Start(New ProcessStartInfo("ip", "-o address") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            For Each Line As String In IpCommand.StandardOutput.ReadToEnd().Split(ControlChars.Lf)
                If Line.Contains(" " & Address & "/") AndAlso Line.Contains(" dynamic ") Then
                    __result = Net.NetworkInformation.SuffixOrigin.OriginDhcp
                End If
            Next
            IpCommand.WaitForExit()
        End Using
        Return False
    End Function
End Class
