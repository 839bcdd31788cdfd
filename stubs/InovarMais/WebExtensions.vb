' Stand-in for the host framework library (InovarMais.Core.Web.Extensions): UI helpers the module calls on controls and grids.
Imports System.Runtime.CompilerServices
Imports GControl = Gizmox.WebGUI.Forms.Control

Namespace InovarMais.Core.Web.Extensions
    Public Module ControlExtensions
        <Extension> Public Function GetCallerIP(c As GControl) As String
            Return UI.General.GetCallerIP(c)
        End Function
    End Module
End Namespace

Namespace InovarMais.Core.Web.Extensions.UI
    ''' <summary>Plain (not extension) helpers: files import this module to call them unqualified.</summary>
    Public Module General
        ''' <summary>The address of the user working on the control: on this desktop run, this machine's user (loopback).</summary>
        Public Function GetCallerIP(c As GControl) As String
            Return Net.IPAddress.Loopback.ToString()
        End Function

        Public Function CString(value As Object) As String
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, "", CStr(value))
        End Function

        ''' <summary>The integer the value reads as (surrounding spaces allowed), else 0.</summary>
        Public Function CInteger(value As Object) As Integer
            Dim x As Integer
            Return If(Integer.TryParse(Trim(CString(value)), x), x, 0)
        End Function

        ''' <summary>The date the text reads as in the current culture, else 1 January 1900.</summary>
        Public Function CData(value As String) As Date
            Dim r As Date
            Return If(Date.TryParse(Trim(value), r), r, New Date(1900, 1, 1))
        End Function
    End Module
End Namespace

' Namespaces the module imports without using any member of them.
Namespace InovarMais.Web.UserControls : End Namespace
Namespace InovarMais.Web.SharedObjects : End Namespace
Namespace InovarMais.UserManagement : End Namespace
Namespace InovarMais.Core.BibliotecaFuncoes : End Namespace
