' Stand-in for the host framework library (InovarMais.Core.Web): the styled form and user-control bases, the stylers' plumbing and downloads.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports GControl = Gizmox.WebGUI.Forms.Control

Namespace InovarMais.Core.Web

    ''' <summary>A window of the host: when it loads, the program's stylers style it and every control in it.</summary>
    Public Class FormBase
        Inherits Gizmox.WebGUI.Forms.Form
        Protected Overrides Sub OnLoad(e As EventArgs)
            Style.Styler.Apply(Me)
            MyBase.OnLoad(e)
        End Sub
        Public ReadOnly Property SessionId As String
            Get
                Return Session.Id
            End Get
        End Property
        Public Function SendFile(content As Byte(), fileName As String, type As [Shared].DownloadContentType) As String
            Return Session.SendFile(content, fileName, type)
        End Function
        ''' <summary>Disposes every control inside c (depth first) and empties it.</summary>
        Public Sub DisposeChildren(c As GControl)
            For Each k As GControl In c.Controls.Cast(Of GControl)().ToList()
                DisposeChildren(k)
                k.Dispose()
            Next
            c.Controls.Clear()
        End Sub
    End Class

    ''' <summary>A panel of the host: when it loads, the program's stylers style it and every control in it.</summary>
    Public Class UserControlBase
        Inherits Gizmox.WebGUI.Forms.UserControl
        Protected Overrides Sub OnLoad(e As EventArgs)
            Style.Styler.Apply(Me)
            MyBase.OnLoad(e)
        End Sub
        Public ReadOnly Property SessionId As String
            Get
                Return Session.Id
            End Get
        End Property
        Public Function SendFile(content As Byte(), fileName As String, type As [Shared].DownloadContentType) As String
            Return Session.SendFile(content, fileName, type)
        End Function
    End Class

    ''' <summary>The one user session of this desktop run.</summary>
    Friend Module Session
        Public ReadOnly Id As String = Guid.NewGuid().ToString("N")

        ''' <summary>Stands in for a browser download: writes the file into the folder named by the setting
        ''' "DownloadsFolder" (default ./downloads) and says where.</summary>
        Public Function SendFile(content As Byte(), fileName As String, type As [Shared].DownloadContentType) As String
            Dim folder = Configuration.ConfigurationManager.AppSettings("DownloadsFolder")
            If String.IsNullOrEmpty(folder) Then folder = IO.Path.Combine(Environment.CurrentDirectory, "downloads")
            IO.Directory.CreateDirectory(folder)
            Dim name = IO.Path.GetFileName(If(fileName, ""))
            For Each ch In IO.Path.GetInvalidFileNameChars() : name = name.Replace(ch, "_"c) : Next
            If name = "" Then name = "download"
            Dim path = IO.Path.GetFullPath(IO.Path.Combine(folder, name))
            IO.File.WriteAllBytes(path, If(content, New Byte() {}))
            Console.WriteLine("Download ({0}): {1}", Global.InovarMais.Core.Extensions.Common.GetDescription(type), path)
            Return path
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Web.Style

    Public Interface IStyle
        Sub Apply(c As GControl)
        Sub ForceApply(c As GControl)
    End Interface

    ''' <summary>A styler for controls of type T: ApplyDefaultStyles, then the private method named by each word of
    ''' the control's CustomTemplate (taking that control). Apply does it once per control, ForceApply every time.</summary>
    Public MustInherit Class BaseStyle(Of T As GControl)
        Implements IStyle

        Protected MustOverride Sub ApplyDefaultStyles(c As T)

        Public Sub Apply(c As GControl) Implements IStyle.Apply
            If Styler.FirstTime(c) Then ForceApply(c)
        End Sub

        Public Sub ForceApply(c As GControl) Implements IStyle.ForceApply
            If Not TypeOf c Is T Then Return
            ApplyDefaultStyles(DirectCast(c, T))
            Dim methods = Me.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            For Each word In If(c.CustomTemplate, "").Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim m = methods.FirstOrDefault(Function(x) x.IsPrivate AndAlso String.Equals(x.Name, word, StringComparison.OrdinalIgnoreCase) AndAlso Takes(x, c))
                If m Is Nothing Then Continue For
                Try
                    m.Invoke(Me, {c})
                Catch ex As TargetInvocationException
                    Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                End Try
            Next
        End Sub

        Private Shared Function Takes(m As MethodInfo, c As GControl) As Boolean
            Dim p = m.GetParameters()
            If p.Length <> 1 Then Return False
            Dim t = p(0).ParameterType
            Return If(t.IsByRef, t.GetElementType(), t).IsInstanceOfType(c)
        End Function
    End Class

    ''' <summary>Finds the program's stylers (every concrete BaseStyle(Of T) in the loaded assemblies) and applies, to a
    ''' control and each child, the one whose T is the closest type of that control.</summary>
    Public NotInheritable Class Styler
        Private Shared ReadOnly _done As New ConditionalWeakTable(Of GControl, Object)
        Private Shared _stylers As List(Of KeyValuePair(Of Type, IStyle))
        Private Shared _assemblies As Integer

        Public Shared Sub Apply(c As GControl)
            Walk(c, False)
        End Sub

        Public Shared Sub ForceApply(c As GControl)
            Walk(c, True)
        End Sub

        Friend Shared Function FirstTime(c As GControl) As Boolean
            SyncLock _done
                Dim o As Object = Nothing
                If _done.TryGetValue(c, o) Then Return False
                _done.Add(c, c)
                Return True
            End SyncLock
        End Function

        Private Shared Sub Walk(c As GControl, force As Boolean)
            If c Is Nothing Then Return
            Dim s = Stylers().Where(Function(p) p.Key.IsInstanceOfType(c)).OrderByDescending(Function(p) Depth(p.Key)).Select(Function(p) p.Value).FirstOrDefault()
            If s IsNot Nothing Then
                If force Then s.ForceApply(c) Else s.Apply(c)
            End If
            For Each k As GControl In c.Controls.Cast(Of GControl)().ToList()
                Walk(k, force)
            Next
        End Sub

        Private Shared Function Depth(t As Type) As Integer
            Dim n = 0
            Do While t IsNot Nothing : n += 1 : t = t.BaseType : Loop
            Return n
        End Function

        Private Shared Function Stylers() As List(Of KeyValuePair(Of Type, IStyle))
            Dim all = AppDomain.CurrentDomain.GetAssemblies()
            If _stylers IsNot Nothing AndAlso _assemblies = all.Length Then Return _stylers
            Dim mine = GetType(IStyle).Assembly
            Dim found As New List(Of KeyValuePair(Of Type, IStyle))
            For Each a In all
                If a.IsDynamic OrElse (a IsNot mine AndAlso Not a.GetReferencedAssemblies().Any(Function(n) n.Name = mine.GetName().Name)) Then Continue For
                Dim types As Type()
                Try
                    types = a.GetTypes()
                Catch ex As ReflectionTypeLoadException
                    types = ex.Types.Where(Function(x) x IsNot Nothing).ToArray()
                End Try
                For Each t In types
                    If t.IsAbstract OrElse t.ContainsGenericParameters OrElse Not GetType(IStyle).IsAssignableFrom(t) OrElse t.GetConstructor(Type.EmptyTypes) Is Nothing Then Continue For
                    Dim b = t.BaseType
                    Do While b IsNot Nothing AndAlso Not (b.IsGenericType AndAlso b.GetGenericTypeDefinition() Is GetType(BaseStyle(Of )))
                        b = b.BaseType
                    Loop
                    If b IsNot Nothing Then found.Add(New KeyValuePair(Of Type, IStyle)(b.GetGenericArguments()(0), DirectCast(Activator.CreateInstance(t), IStyle)))
                Next
            Next
            _stylers = found : _assemblies = all.Length
            Return found
        End Function
    End Class

End Namespace
