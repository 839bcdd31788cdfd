Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Common.Resources
Imports System.Reflection
Imports System.IO
Imports InovarMais.Core.Extensions

Friend Class MyResources

    Private Shared ass As Assembly = Reflection.Assembly.GetExecutingAssembly

#Region " Get Icons "

    Friend Shared Function GetIcon(icon As MyResourcesIcons) As AssemblyResourceHandle
        ' The resource file name is the enum value's description.
        Return GetHandle(icon.GetDescription())
    End Function

    Private Shared Function GetHandle(file As String) As AssemblyResourceHandle
        Return New AssemblyResourceHandle(ass, file)
    End Function

    ''' <summary>
    ''' Writes the bytes to a new temp file and returns its path, or "" on any failure; the file is
    ''' not deleted here.
    ''' </summary>
    Public Shared Function GetTempPath(file As Byte()) As String

        Try
            Dim t As String = System.IO.Path.GetTempFileName()
            System.IO.File.WriteAllBytes(t, file)
            Return t
        Catch
            Return ""
        End Try

    End Function

#End Region


End Class
