''' <summary>
''' Installs the program's own fonts, shipped in the Fonts folder beside the program, for the
''' current user.
''' </summary>
Public Class InstallFont

    Public Shared Function GetSystemPath() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.Fonts)
    End Function

    ''' <summary>
    ''' Copies each font file that the folder does not have yet, and returns the copied paths.
    ''' </summary>
    Public Shared Function CopyFontTo(ByVal path As String) As List(Of String)
        Dim NewFontPath As New List(Of String)
        Dim FontFolder As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(InstallFont).Assembly.Location), "Fonts")
        IO.Directory.CreateDirectory(path)
        For Each FontFile As String In IO.Directory.GetFiles(FontFolder, "*.ttf")
            Dim Target As String = IO.Path.Combine(path, IO.Path.GetFileName(FontFile))
            If Not IO.File.Exists(Target) Then
                IO.File.Copy(FontFile, Target)
                NewFontPath.Add(Target)
            End If
        Next
        Return NewFontPath
    End Function

    ''' <summary>
    ''' Registers each copied font under the current user's Fonts key.
    ''' </summary>
    Public Shared Sub InstallProgress(ByVal newfontpath As List(Of String))
        Using FontKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows NT\CurrentVersion\Fonts")
            For Each FontPath As String In newfontpath
                FontKey.SetValue(IO.Path.GetFileNameWithoutExtension(FontPath) & " (TrueType)", FontPath)
            Next
        End Using
    End Sub
End Class
