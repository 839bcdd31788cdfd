' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms and Gizmox.WebGUI.Common.Resources): enums (Windows Forms' numbers), border types, cursors, resources and the file dialog.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports WF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    <Flags> Public Enum AnchorStyles
        Top = 1 : Bottom = 2 : Left = 4 : Right = 8
    End Enum
    Public Enum DockStyle
        Top = 1 : Bottom = 2 : Right = 4 : Fill = 5
    End Enum
    ''' <summary>Border of a control; Single draws as FixedSingle.</summary>
    Public Enum BorderStyle
        None = 0 : FixedSingle = 1 : Fixed3D = 2 : [Single] = 4
    End Enum
    Public Enum ComboBoxStyle
        DropDownList = 2
    End Enum
    Public Enum FlatStyle
        Flat = 0 : Standard = 2
    End Enum
    Public Enum FormBorderStyle
        None = 0 : Fixed3D = 2 : Sizable = 4 : FixedToolWindow = 5
    End Enum
    Public Enum FormStartPosition
        Manual = 0 : CenterScreen = 1 : WindowsDefaultLocation = 2 : CenterParent = 4
    End Enum
    ''' <summary>Text box alignment; the numbers are those of ContentAlignment's top row, which TextAlign reads.</summary>
    Public Enum HorizontalAlignment
        Left = 1 : Center = 2
    End Enum
    Public Enum ImageLayout
        Center = 2
    End Enum
    Public Enum ScrollBars
        Vertical = 2 : Both = 3
    End Enum
    Public Enum AutoValidate
        EnablePreventFocusChange = 1
    End Enum
    Public Enum Keys
        Back = 8 : Tab = 9 : Enter = 13 : Escape = 27
        D0 = 48 : D9 = 57
    End Enum

    ''' <summary>Colour of a control's border; a Color converts to it.</summary>
    Public Class BorderColor
        Public Sub New(color As Color)
            Me.Color = color
        End Sub
        Public ReadOnly Property Color As Color
        Public Shared Widening Operator CType(c As Color) As BorderColor
            Return New BorderColor(c)
        End Operator
    End Class

    ''' <summary>Width in pixels of a control's border; an Integer converts to it.</summary>
    Public Class BorderWidth
        Public Sub New(width As Integer)
            Me.Width = width
        End Sub
        Public ReadOnly Property Width As Integer
        Public Shared Widening Operator CType(w As Integer) As BorderWidth
            Return New BorderWidth(w)
        End Operator
    End Class

    ''' <summary>Padding (left, top, right, bottom) that converts to Windows Forms' Padding.</summary>
    Public Structure Padding
        Public Left, Top, Right, Bottom As Integer
        Public Sub New(all As Integer)
            Me.New(all, all, all, all)
        End Sub
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
        Public Shared Widening Operator CType(p As Padding) As WF.Padding
            Return New WF.Padding(p.Left, p.Top, p.Right, p.Bottom)
        End Operator
    End Structure

    Public NotInheritable Class Cursors
        Public Shared ReadOnly Property [Default] As WF.Cursor = WF.Cursors.Default
        Public Shared ReadOnly Property Arrow As WF.Cursor = WF.Cursors.Arrow
        Public Shared ReadOnly Property Hand As WF.Cursor = WF.Cursors.Hand
        Public Shared ReadOnly Property WaitCursor As WF.Cursor = WF.Cursors.WaitCursor
    End Class

    ''' <summary>Picks files with the Windows Forms dialog, then raises FileOk with itself as sender; Files are the picked files.</summary>
    Public Class OpenFileDialog
        Inherits Component
        Public Property Multiselect As Boolean
        Public Event FileOk As CancelEventHandler
        Public ReadOnly Property Files As New List(Of Gizmox.WebGUI.Common.Resources.HttpPostedFileHandle)
        Public Sub ShowDialog()
            Using d As New WF.OpenFileDialog() With {.Multiselect = Multiselect}
                If d.ShowDialog() <> WF.DialogResult.OK Then Return
                Files.Clear()
                For Each f In d.FileNames
                    Files.Add(New Gizmox.WebGUI.Common.Resources.HttpPostedFileHandle(f, f))
                Next
            End Using
            RaiseEvent FileOk(Me, New CancelEventArgs())
        End Sub
    End Class

End Namespace

Namespace Gizmox.WebGUI.Common.Resources

    ''' <summary>An image embedded in an assembly, found by the end of its resource name; converts to an Image.</summary>
    Public Class AssemblyResourceHandle
        Private ReadOnly _assembly As Assembly, _name As String
        Public Sub New(assembly As Assembly, name As String)
            _assembly = assembly
            _name = name
        End Sub
        ''' <summary>The resource as an image (a blank 16x16 one when no resource fits).</summary>
        Friend Function ToImage() As Image
            Dim res = _assembly.GetManifestResourceNames().FirstOrDefault(Function(n) n.EndsWith(_name, StringComparison.OrdinalIgnoreCase) OrElse n.EndsWith(_name.Replace("/", "."), StringComparison.OrdinalIgnoreCase))
            If res IsNot Nothing Then
                Try
                    Using s = _assembly.GetManifestResourceStream(res), ms As New MemoryStream()
                        s.CopyTo(ms)
                        Return New Bitmap(Image.FromStream(New MemoryStream(ms.ToArray())))
                    End Using
                Catch ex As ArgumentException
                End Try
            End If
            Return New Bitmap(16, 16)
        End Function
        Public Shared Widening Operator CType(h As AssemblyResourceHandle) As Image
            Return If(h Is Nothing, Nothing, h.ToImage())
        End Operator
    End Class

    ''' <summary>A file handed in by the user: FileName is where it can be read, PostedFileName its original name.</summary>
    Public Class HttpPostedFileHandle
        Public Sub New(fileName As String, postedFileName As String)
            Me.FileName = fileName
            Me.PostedFileName = postedFileName
        End Sub
        Public ReadOnly Property FileName As String
        Public ReadOnly Property PostedFileName As String
    End Class

End Namespace
