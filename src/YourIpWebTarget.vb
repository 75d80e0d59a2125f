''' <summary>
''' Holds shared speed-test endpoints and the temp folder path. Three file URLs come from
''' application settings and are read once, when the structure's shared fields are first
''' initialized.
''' </summary>
Public Class YourIpWebTarget

    Public Structure Target
        ''' <summary>
        ''' A VB structure needs at least one instance member, and every other field here is shared.
        ''' </summary>
        Private _reserved As Byte
        Public Shared S1Upload As String = "ftp://speedtest4.tele2.net/upload/"
        Public Shared F1GBS1 As String = "https://ash-speed.hetzner.com/1GB.bin"
        Public Shared F100MBS1 As String = My.Settings.F100MBS1
        Public Shared F10MBS1 As String = My.Settings.F10MBS1
        Public Shared F1MBS1 As String = My.Settings.F1MBS1
        Public Shared TmpFile As String = My.Computer.FileSystem.SpecialDirectories.Temp
    End Structure
End Class
