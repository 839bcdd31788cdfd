' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms): the common base of every control, hosted leaves and containers, drawn with Windows Forms.
Imports System.ComponentModel
Imports System.Drawing
Imports WF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    ''' <summary>Base of every control: Visual WebGui members plus a Controls list holding only Gizmox children.</summary>
    Public Class Control
        Inherits WF.Control

        Private ReadOnly _controls As ControlCollection
        Private _borderStyle As BorderStyle = BorderStyle.None
        Private _borderColor As BorderColor = New BorderColor(Color.DarkGray)
        Private _borderWidth As BorderWidth = New BorderWidth(1)
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean

        Public Sub New()
            _controls = New ControlCollection(Me)
            SetStyle(WF.ControlStyles.ResizeRedraw Or WF.ControlStyles.OptimizedDoubleBuffer Or WF.ControlStyles.AllPaintingInWmPaint Or WF.ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Shadows ReadOnly Property Controls As ControlCollection
            Get
                Return _controls
            End Get
        End Property

        Public Shadows ReadOnly Property HasChildren As Boolean
            Get
                Return _controls.Count > 0
            End Get
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyle)
                _borderStyle = value
                OnBorderChanged()
            End Set
        End Property

        Public Property BorderColor As BorderColor
            Get
                Return _borderColor
            End Get
            Set(value As BorderColor)
                _borderColor = value
                OnBorderChanged()
            End Set
        End Property

        Public Property BorderWidth As BorderWidth
            Get
                Return _borderWidth
            End Get
            Set(value As BorderWidth)
                _borderWidth = value
                OnBorderChanged()
            End Set
        End Property

        ''' <summary>Padding applied to docked children (same as Padding).</summary>
        Public ReadOnly Property DockPadding As DockPaddingEdges
            Get
                Return New DockPaddingEdges(Me)
            End Get
        End Property

        ''' <summary>Docked children keep within the Padding (Mono's layout leaves it out).</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(Padding.Left, Padding.Top, ClientSize.Width - Padding.Horizontal, ClientSize.Height - Padding.Vertical)
            End Get
        End Property

        Public ReadOnly Property IsInDesignMode As Boolean
            Get
                Return DesignMode
            End Get
        End Property

        ''' <summary>Drops client-side actions registered for the control (none here).</summary>
        Public Sub UnregisterClientAction()
        End Sub

        ''' <summary>Redraws the control (and its children when asked to).</summary>
        Public Overloads Sub Update(redrawChildren As Boolean)
            Invalidate(redrawChildren)
            MyBase.Update()
        End Sub

        Protected Overridable Sub OnBorderChanged()
            Invalidate()
        End Sub

        Friend Shared Function ToWinBorder(b As BorderStyle) As WF.BorderStyle
            Select Case b
                Case BorderStyle.None : Return WF.BorderStyle.None
                Case BorderStyle.Fixed3D : Return WF.BorderStyle.Fixed3D
                Case Else : Return WF.BorderStyle.FixedSingle
            End Select
        End Function

        Protected Overrides Sub OnPaint(e As WF.PaintEventArgs)
            MyBase.OnPaint(e)
            If _borderStyle = BorderStyle.None OrElse _borderWidth Is Nothing OrElse _borderWidth.Width <= 0 Then Return
            Dim w = _borderWidth.Width
            Using p As New Pen(If(_borderColor Is Nothing, Color.DarkGray, _borderColor.Color), w)
                e.Graphics.DrawRectangle(p, w \ 2, w \ 2, Width - w, Height - w)
            End Using
        End Sub

        ''' <summary>The Gizmox children of a control, in the order they were added.</summary>
        Public Shadows Class ControlCollection
            Implements IEnumerable
            Private ReadOnly _owner As Control
            Public Sub New(owner As Control)
                _owner = owner
            End Sub
            Private ReadOnly Property Inner As WF.Control.ControlCollection
                Get
                    Return DirectCast(_owner, WF.Control).Controls
                End Get
            End Property
            Private Function Items() As List(Of Control)
                Return Inner.OfType(Of Control)().ToList()
            End Function
            Public Sub Add(c As Control)
                Inner.Add(c)
            End Sub
            Public Sub AddRange(cs As Control())
                For Each c In cs : Add(c) : Next
            End Sub
            Public Sub Clear()
                For Each c In Items() : Inner.Remove(c) : Next
            End Sub
            Public ReadOnly Property Count As Integer
                Get
                    Return Items().Count
                End Get
            End Property
            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Return Items().GetEnumerator()
            End Function
        End Class
    End Class

    ''' <summary>DockPadding.Top etc.: edges of the control's Padding.</summary>
    Public Class DockPaddingEdges
        Private ReadOnly _c As Control
        Friend Sub New(c As Control)
            _c = c
        End Sub
        Public Property Top As Integer
            Get
                Return _c.Padding.Top
            End Get
            Set(value As Integer)
                Dim p = _c.Padding
                p.Top = value
                _c.Padding = p
            End Set
        End Property
    End Class

    ''' <summary>A leaf control: a Gizmox Control hosting one Windows Forms control docked Fill.</summary>
    Public Class Hosted(Of T As {WF.Control, New})
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly Inner As T

        Public Sub New()
            Inner = New T()
            Inner.Dock = WF.DockStyle.Fill
            DirectCast(Me, WF.Control).Controls.Add(Inner)
            ' Only Click and KeyPress of the hosted Windows Forms control are raised again on this
            ' wrapper, so other mouse and key events such as DoubleClick, MouseDown or KeyDown
            ' stay on the inner control and never reach handlers attached to the wrapper, whereas
            ' a Visual WebGui control raises those events on itself.
            AddHandler Inner.Click, Sub(s, e) OnClick(e)
            AddHandler Inner.KeyPress, Sub(s, e) OnKeyPress(e)
        End Sub

        Public Overrides Property Text As String
            Get
                Return Inner.Text
            End Get
            Set(value As String)
                Inner.Text = value
            End Set
        End Property

        Public Overrides Property BackgroundImage As Image
            Get
                Return Inner.BackgroundImage
            End Get
            Set(value As Image)
                Inner.BackgroundImage = value
            End Set
        End Property

        Public Overrides Property BackgroundImageLayout As WF.ImageLayout
            Get
                Return Inner.BackgroundImageLayout
            End Get
            Set(value As WF.ImageLayout)
                Inner.BackgroundImageLayout = value
            End Set
        End Property

        Protected Overrides Sub OnBorderChanged()
            MyBase.OnBorderChanged()
            Dim p = GetType(T).GetProperty("BorderStyle", GetType(WF.BorderStyle))
            If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(Inner, ToWinBorder(BorderStyle))
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Inner.Focus()
        End Sub

        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Return Inner.GetPreferredSize(proposedSize) + Padding.Size
        End Function

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
            TryCast(Inner, ISupportInitialize)?.BeginInit()
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
            TryCast(Inner, ISupportInitialize)?.EndInit()
        End Sub
    End Class

    ''' <summary>Plain container.</summary>
    Public Class Panel
        Inherits Control
    End Class

    ''' <summary>Container with a frame and its Text as caption.</summary>
    Public Class GroupBox
        Inherits Control
        Public Property FlatStyle As FlatStyle = FlatStyle.Standard
        Public Sub New()
            Padding = New WF.Padding(3, 16, 3, 3)
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnPaint(e As WF.PaintEventArgs)
            MyBase.OnPaint(e)
            Dim th = Font.Height
            Dim c = If(BorderColor Is Nothing, Color.DarkGray, BorderColor.Color)
            Using p As New Pen(c)
                e.Graphics.DrawRectangle(p, 0, th \ 2, Width - 1, Height - th \ 2 - 1)
            End Using
            If Not String.IsNullOrEmpty(Text) Then
                Dim sz = WF.TextRenderer.MeasureText(Text, Font)
                Using b As New SolidBrush(BackColor)
                    e.Graphics.FillRectangle(b, 6, 0, sz.Width, th)
                End Using
                WF.TextRenderer.DrawText(e.Graphics, Text, Font, New Point(6, 0), ForeColor)
            End If
        End Sub
    End Class

    ''' <summary>Lays its children out left to right, wrapping at its width.</summary>
    Public Class FlowLayoutPanel
        Inherits Control
        Protected Overrides Sub OnLayout(levent As WF.LayoutEventArgs)
            Dim x = Padding.Left, y = Padding.Top, lineH = 0
            For Each c As Control In Controls
                If Not c.Visible Then Continue For
                Dim w = c.Margin.Horizontal + c.Width
                If x > Padding.Left AndAlso x + w > Width - Padding.Right Then
                    x = Padding.Left : y += lineH : lineH = 0
                End If
                c.Location = New Point(x + c.Margin.Left, y + c.Margin.Top)
                x += w
                lineH = Math.Max(lineH, c.Height + c.Margin.Vertical)
            Next
        End Sub
    End Class

    ''' <summary>Pages of which only the selected one shows.</summary>
    Public Class TabControl
        Inherits Control
        Private _selected As TabPage
        Public ReadOnly Property TabPages As ControlCollection
            Get
                Return Controls
            End Get
        End Property
        Public Property SelectedItem As TabPage
            Get
                Return _selected
            End Get
            Set(value As TabPage)
                _selected = value
                For Each p As TabPage In Controls
                    p.Dock = WF.DockStyle.Fill
                Next
                value?.BringToFront()
            End Set
        End Property
    End Class

    Public Class TabPage
        Inherits Control
    End Class

    ''' <summary>A control that holds others; Load is raised once, when it is first placed in a parent while visible.</summary>
    Public Class UserControl
        Inherits Control
        Private _loaded As Boolean
        Private _shown As Boolean = True
        Public Shadows Event Load As EventHandler
        Public Property AutoValidate As AutoValidate
        Protected Overridable Sub OnLoad(e As EventArgs)
            RaiseEvent Load(Me, e)
        End Sub
        Private Sub TryLoad()
            If _loaded OrElse Parent Is Nothing OrElse Not _shown Then Return
            _loaded = True
            OnLoad(EventArgs.Empty)
        End Sub
        Protected Overrides Sub SetVisibleCore(value As Boolean)
            _shown = value
            MyBase.SetVisibleCore(value)
            TryLoad()
        End Sub
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            TryLoad()
        End Sub
    End Class

End Namespace
