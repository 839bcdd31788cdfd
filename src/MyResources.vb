' Maps icon enum values to files embedded in this assembly. GetIcon takes the file name from the
' member's Description attribute through the GetDescription extension and passes it to GetHandle,
' which pairs it with the shared assembly reference. GetTempPath is separate: it writes a byte
' array to a new temporary file.
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Common.Resources
Imports System.Reflection
Imports System.IO
Imports System.ComponentModel
Imports InovarMais.Core.Extensions

Friend Class MyResources

    ''' <summary>
    ''' Captured once when the class is first used, so every handle refers to the assembly that
    ''' contains this class.
    ''' </summary>
    Private Shared ass As Assembly = Reflection.Assembly.GetExecutingAssembly

#Region " Get Icons "

    Friend Shared Function GetIcon(icon As MyResourcesIcons) As AssemblyResourceHandle
        Return GetHandle(icon.GetDescription())
    End Function

    Private Shared Function GetHandle(file As String) As AssemblyResourceHandle
        Return New AssemblyResourceHandle(ass, file)
    End Function

    ''' <summary>
    ''' Any failure gives an empty string instead of an exception, so callers should check the
    ''' result before using it.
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

Enum MyResourcesIcons As Integer

    <Description("add2.png")> _
    add = 0

    <Description("Excel-icon32.png")> _
    excelIcon

    <Description("pesquisar.png")> _
    Pesquisar

    <Description("guardarGrandeInativo.png")> _
    GuardarGrandeInativo

    <Description("guardarGrandeAnimado.gif")> _
    GuardarGrandeAnimado

    <Description("guardarPequenoAnimado.gif")> _
    GuardarPequenoAnimado

    <Description("GuardarPequenoInativo.png")> _
    GuardarPequenoInativo

    <Description("btflat_eliminar_ativo.png")> _
    EliminarIconFlat

    <Description("ok.png")> _
    LetraOk

    <Description("sim.png")> _
    LetraSim

    <Description("nao.png")> _
    LetraNao

End Enum
