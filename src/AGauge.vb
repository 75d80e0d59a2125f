''' <summary>
''' Shared slots for worker threads; each one holds only the thread most recently assigned to it.
''' </summary>
Public Class YourIpThread
    Public Shared ThreadGetForIP As Threading.Thread
    Public Shared ThreadGetForASN As Threading.Thread

    Public Shared ThreadIP As Threading.Thread
    Public Shared ThreadASN As Threading.Thread
    Public Shared ThreadIPTimeCheck As Threading.Thread
    Public Shared ThreadComputerID As Threading.Thread
    Public Shared ThreadNetPing As Threading.Thread
    Public Shared ThreadRadius As Threading.Thread
    Public Shared ThreadFeedForm As Threading.Thread
End Class


Public Class YourIpDelegate

    ''' <summary>
    ''' DownUp is a Boolean here but an Integer in DownloadCompleteSafe, so the two signatures are
    ''' not interchangeable.
    ''' </summary>
    Public Delegate Sub ChangeTextsSafe(ByVal percent As Integer, ByVal speed As Double, ByVal DownUp As Boolean)

    Public Delegate Sub DownloadCompleteSafe(ByVal cancelled As Boolean, ByVal DownUp As Integer)

    Public Delegate Sub InvokeClear()

    Public Delegate Sub InvokeFeedUp(ByVal State As Boolean)

    Public Delegate Sub InvokeGetIP(ByVal listip As List(Of String))

    Public Delegate Sub InvokeInsertIPInfo(ByVal indata As List(Of String))

    Public Delegate Sub InvokeInsertASNInfo(ByVal indata As List(Of String))

    Public Delegate Sub InvokeInstallFont(ByVal newfontpath As List(Of String))

End Class
