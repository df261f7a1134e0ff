' Stand-in for IWshRuntimeLibrary, the COM library of the Windows Script Host: the shell's
' CreateShortcut and the shortcut's fields, which Save writes to the shortcut's path as text.
Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(ByVal path As String) As WshShortcut
            Return New WshShortcut(path)
        End Function
    End Class

    Public Class WshShortcut
        Private ReadOnly path As String
        Public TargetPath As String
        Public IconLocation As String
        Public Description As String
        Public WorkingDirectory As String

        Friend Sub New(ByVal path As String)
            Me.path = path
        End Sub

        Public Sub Save()
            File.WriteAllLines(path, {"TargetPath=" & TargetPath, "IconLocation=" & IconLocation, _
                "Description=" & Description, "WorkingDirectory=" & WorkingDirectory})
        End Sub
    End Class

End Namespace
