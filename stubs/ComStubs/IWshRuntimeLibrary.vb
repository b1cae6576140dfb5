' Stand-in for the Windows Script Host object model COM library (IWshRuntimeLibrary): only the
' members the code calls. A shortcut is saved as a small text file of "name=value" lines
' describing its target, at the path given.

Namespace IWshRuntimeLibrary

    Public Class IWshShell_Class
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Return New IWshShortcut(PathLink)
        End Function
    End Class

    Public Class WshShell
        Inherits IWshShell_Class
    End Class

    Public Class IWshShortcut
        Private sFullName As String
        Public TargetPath As String = ""
        Public Arguments As String = ""
        Public Description As String = ""
        Public IconLocation As String = ""

        Friend Sub New(ByVal sPath As String)
            sFullName = sPath
        End Sub

        Public ReadOnly Property FullName() As String
            Get
                Return sFullName
            End Get
        End Property

        Public Sub Save()
            File.WriteAllLines(sFullName.Replace("\"c, Path.DirectorySeparatorChar), _
                               {"[Shortcut]", "TargetPath=" & TargetPath, "Arguments=" & Arguments, "Description=" & Description, "IconLocation=" & IconLocation})
        End Sub
    End Class

End Namespace
