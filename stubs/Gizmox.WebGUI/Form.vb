' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms): Form, a control shown in a real Windows Forms window (non-blocking ShowDialog).
Imports System.ComponentModel
Imports System.Drawing
Imports WF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    Public Class FormClosingEventArgs
        Inherits CancelEventArgs
    End Class

    Public Delegate Sub FormClosingEventHandler(sender As Object, e As FormClosingEventArgs)

    ''' <summary>A window's content. Show/ShowDialog put it in a Windows Forms window and return at once.</summary>
    Public Class Form
        Inherits Control

        Private _window As WF.Form
        Private _loaded As Boolean
        Private _closed As Boolean
        Public Shadows Event Load As EventHandler
        Public Event FormClosing As FormClosingEventHandler
        Public Event FormClosed As EventHandler
        Public Property StartPosition As FormStartPosition = FormStartPosition.WindowsDefaultLocation
        Public Property FormBorderStyle As FormBorderStyle = FormBorderStyle.Sizable
        Public Property MaximizeBox As Boolean = True
        Public Property MinimizeBox As Boolean = True

        Protected Overridable Sub OnLoad(e As EventArgs)
            RaiseEvent Load(Me, e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If _window IsNot Nothing Then _window.Text = Text
        End Sub

        Public Sub Show()
            If Not _loaded Then
                _loaded = True
                OnLoad(EventArgs.Empty)
            End If
            If _window Is Nothing AndAlso Not _closed Then
                _window = New WF.Form() With {
                    .Text = Text, .ClientSize = Size, .FormBorderStyle = FormBorderStyle,
                    .MaximizeBox = MaximizeBox, .MinimizeBox = MinimizeBox, .BackColor = BackColor,
                    .StartPosition = If(StartPosition = FormStartPosition.Manual, WF.FormStartPosition.Manual, WF.FormStartPosition.CenterScreen)}
                If StartPosition = FormStartPosition.Manual Then _window.Location = Location
                Location = Point.Empty
                Dock = WF.DockStyle.Fill
                _window.Controls.Add(Me)
                AddHandler _window.FormClosing, AddressOf WindowClosing
            End If
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then
                _window.Show()
                _window.Activate()
            End If
        End Sub

        ''' <summary>Like Show: the window opens and the call returns at once, as in Visual WebGui; until it closes, the windows open before it take no input.</summary>
        Public Sub ShowDialog()
            Dim beneath = WF.Application.OpenForms.Cast(Of WF.Form)().ToArray()
            Show()
            If _window IsNot Nothing Then ModalFilter.Open(_window, beneath.Where(Function(w) w IsNot _window).ToArray())
        End Sub

        ''' <summary>Drops the mouse and keyboard input of the windows that an open dialog covers.</summary>
        Private NotInheritable Class ModalFilter
            Implements WF.IMessageFilter
            Private Shared ReadOnly Instance As New ModalFilter()
            Private Shared ReadOnly Covered As New Dictionary(Of WF.Form, WF.Form())

            Friend Shared Sub Open(dialog As WF.Form, beneath As WF.Form())
                If Covered.Count = 0 Then WF.Application.AddMessageFilter(Instance)
                Covered(dialog) = beneath
                AddHandler dialog.Disposed, Sub()
                                                Covered.Remove(dialog)
                                                If Covered.Count = 0 Then WF.Application.RemoveMessageFilter(Instance)
                                            End Sub
            End Sub

            Private Function PreFilterMessage(ByRef m As WF.Message) As Boolean Implements WF.IMessageFilter.PreFilterMessage
                ' Keyboard (WM_KEYFIRST..WM_KEYLAST), client and non-client mouse messages.
                Dim input = (m.Msg >= &H100 AndAlso m.Msg <= &H109) OrElse (m.Msg >= &H200 AndAlso m.Msg <= &H20E) OrElse (m.Msg >= &HA0 AndAlso m.Msg <= &HAD)
                Dim target = If(input, WF.Control.FromChildHandle(m.HWnd), Nothing)
                ' A combo's list or a tooltip is a window of its own, no Form: never covered.
                Dim top = TryCast(target?.TopLevelControl, WF.Form)
                If top Is Nothing OrElse Not Covered.Values.Any(Function(b) b.Contains(top)) Then Return False
                ' A dialog opened during a press (a grid's CellClick): the covered control lets the mouse go, unseen.
                If target.Capture Then target.Capture = False
                Return True
            End Function
        End Class

        ''' <summary>Raises FormClosing (which may cancel) then FormClosed; True when the form closed.</summary>
        Private Function RaiseClosing() As Boolean
            If _closed Then Return True
            Dim a As New FormClosingEventArgs()
            RaiseEvent FormClosing(Me, a)
            If a.Cancel Then Return False
            _closed = True
            RaiseEvent FormClosed(Me, EventArgs.Empty)
            Return True
        End Function

        Private _inWindowClosing As Boolean
        Private Sub WindowClosing(sender As Object, e As WF.FormClosingEventArgs)
            _inWindowClosing = True
            Try
                If Not RaiseClosing() Then e.Cancel = True
            Finally
                _inWindowClosing = False
            End Try
        End Sub

        Public Sub Close()
            If _closed Then Return
            If Not RaiseClosing() Then Return
            Dim w = _window
            _window = Nothing
            If w IsNot Nothing AndAlso Not w.IsDisposed Then
                w.Controls.Remove(Me)
                w.Close()
                w.Dispose()
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _window IsNot Nothing Then
                Dim w = _window
                _window = Nothing
                ' While its close box is being handled the window closes (and goes) by itself.
                If Not _inWindowClosing AndAlso Not w.IsDisposed Then w.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
