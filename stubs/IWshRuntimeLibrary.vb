' Stand-in for Windows Script Host's IWshRuntimeLibrary (a COM part of Windows, not to be had here).
' It holds only what Form1.CreateShortcut calls. Save writes the shortcut file at its path as plain text
' holding TargetPath, Description and IconLocation; the shell's binary .lnk format is not rebuilt.
Namespace Global.IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(pathLink As String) As IWshShortcut
            Return New WshShortcut(pathLink)
        End Function
    End Class

    Public Interface IWshShortcut
        Property TargetPath As String
        Property Description As String
        Property IconLocation As String
        Sub Save()
    End Interface

    Friend Class WshShortcut
        Implements IWshShortcut

        Private ReadOnly pathLink As String

        Public Property TargetPath As String = "" Implements IWshShortcut.TargetPath
        Public Property Description As String = "" Implements IWshShortcut.Description
        Public Property IconLocation As String = "" Implements IWshShortcut.IconLocation

        Public Sub New(pathLink As String)
            Me.pathLink = pathLink
        End Sub

        'Папку ярлыка создаём, если её ещё нет (например, рабочего стола)
        Public Sub Save() Implements IWshShortcut.Save
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(pathLink))
            IO.File.WriteAllLines(pathLink, {$"TargetPath={TargetPath}", $"Description={Description}", $"IconLocation={IconLocation}"})
        End Sub
    End Class

End Namespace
