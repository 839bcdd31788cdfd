' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms): leaf controls, each hosting one Windows Forms control.
Imports System.ComponentModel
Imports System.Drawing
Imports WF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    Public Class Button
        Inherits Hosted(Of WF.Button)
        Public Sub New()
            ' Mono draws no text on small buttons (its text area is padded away): draw it here then.
            AddHandler Inner.Paint, Sub(s, e)
                                        If Inner.ClientSize.Height - 8 < Inner.Font.Height AndAlso Text <> "" Then
                                            WF.TextRenderer.DrawText(e.Graphics, Text, Inner.Font, Inner.ClientRectangle, If(Enabled, Inner.ForeColor, SystemColors.GrayText),
                                                                     WF.TextFormatFlags.HorizontalCenter Or WF.TextFormatFlags.VerticalCenter Or WF.TextFormatFlags.NoPadding)
                                        End If
                                    End Sub
        End Sub
        Public Property FlatStyle As WF.FlatStyle
            Get
                Return Inner.FlatStyle
            End Get
            Set(value As WF.FlatStyle)
                Inner.FlatStyle = value
            End Set
        End Property
        Public ReadOnly Property FlatAppearance As WF.FlatButtonAppearance
            Get
                Return Inner.FlatAppearance
            End Get
        End Property
        Public Sub PerformClick()
            OnClick(EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A label with no BackColor of its own has no background, as in a browser: it draws the text of the labels it covers.</summary>
    Public Class Label
        Inherits Hosted(Of WF.Label)
        Public Sub New()
            AddHandler Inner.Paint, AddressOf PaintCovered
            AddHandler Inner.TextChanged, Sub(s, e) Parent?.Invalidate(True)
        End Sub
        Private Sub PaintCovered(sender As Object, e As WF.PaintEventArgs)
            Dim p As WF.Control = Parent
            If p Is Nothing OrElse BackColor <> p.BackColor Then Return
            For i = p.Controls.GetChildIndex(Me) + 1 To p.Controls.Count - 1
                Dim s = TryCast(p.Controls(i), Label)
                If s Is Nothing OrElse Not s.Visible OrElse Not s.Bounds.IntersectsWith(Bounds) Then Continue For
                Dim state = e.Graphics.Save()
                e.Graphics.TranslateTransform(s.Left + s.Inner.Left - Left - Inner.Left, s.Top + s.Inner.Top - Top - Inner.Top)
                InvokePaint(s.Inner, New WF.PaintEventArgs(e.Graphics, s.Inner.ClientRectangle))
                e.Graphics.Restore(state)
            Next
        End Sub
        Public Property TextAlign As ContentAlignment
            Get
                Return Inner.TextAlign
            End Get
            Set(value As ContentAlignment)
                Inner.TextAlign = value
            End Set
        End Property
    End Class

    Public Class LinkLabel
        Inherits Hosted(Of WF.LinkLabel)
    End Class

    Public Class PictureBox
        Inherits Hosted(Of WF.PictureBox)
    End Class

    Public Delegate Sub KeyEventHandler(sender As Object, e As KeyEventArgs)

    Public Class KeyEventArgs
        Inherits WF.KeyEventArgs
        Public Sub New(keyData As WF.Keys)
            MyBase.New(keyData)
        End Sub
    End Class

    ''' <summary>Text boxes: ReadOnly, TextAlign (a ContentAlignment or HorizontalAlignment), EnterKeyDown.</summary>
    Public Class TextBoxOf(Of T As {WF.TextBoxBase, New})
        Inherits Hosted(Of T)
        Public Event EnterKeyDown As KeyEventHandler
        Public Sub New()
            Inner.AutoSize = False
            AddHandler Inner.KeyDown, Sub(s, e)
                                          If e.KeyCode = WF.Keys.Enter Then RaiseEvent EnterKeyDown(Me, New KeyEventArgs(e.KeyData))
                                      End Sub
        End Sub
        ''' <summary>Mono keeps a text box at its first height unless the height is set explicitly.</summary>
        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            Inner.Height = ClientSize.Height
        End Sub
        Public Property [ReadOnly] As Boolean
            Get
                Return Inner.ReadOnly
            End Get
            Set(value As Boolean)
                Inner.ReadOnly = value
            End Set
        End Property
        ''' <summary>Left, centre or right, read from the horizontal part of a ContentAlignment.</summary>
        Public Property TextAlign As ContentAlignment
            Get
                Dim h As WF.HorizontalAlignment = CObj(Inner).TextAlign
                Return If(h = WF.HorizontalAlignment.Center, ContentAlignment.TopCenter, If(h = WF.HorizontalAlignment.Right, ContentAlignment.TopRight, ContentAlignment.TopLeft))
            End Get
            Set(value As ContentAlignment)
                Dim v = CInt(value)
                CObj(Inner).TextAlign = If((v And &H222) <> 0, WF.HorizontalAlignment.Center, If((v And &H444) <> 0, WF.HorizontalAlignment.Right, WF.HorizontalAlignment.Left))
            End Set
        End Property
        Public Property MaxLength As Integer
            Get
                Return Inner.MaxLength
            End Get
            Set(value As Integer)
                Inner.MaxLength = value
            End Set
        End Property
    End Class

    Public Class TextBox
        Inherits TextBoxOf(Of WF.TextBox)
        Public Property Multiline As Boolean
            Get
                Return Inner.Multiline
            End Get
            Set(value As Boolean)
                Inner.Multiline = value
            End Set
        End Property
        Public Property ScrollBars As WF.ScrollBars
            Get
                Return Inner.ScrollBars
            End Get
            Set(value As WF.ScrollBars)
                Inner.ScrollBars = value
            End Set
        End Property
    End Class

    Public Class MaskedTextBox
        Inherits TextBoxOf(Of WF.MaskedTextBox)
        Public Property Mask As String
            Get
                Return Inner.Mask
            End Get
            Set(value As String)
                Inner.Mask = value
            End Set
        End Property
    End Class

    ''' <summary>Combo box and checked list box: a list over a DataTable, DataView, list or its own Items.</summary>
    Public Class ListOf(Of T As {WF.ListControl, New})
        Inherits Hosted(Of T)
        Public Sub New()
            ' Its own binding context: a DataSource binds (and SelectedValue can be set) before the control is on a shown window.
            Inner.BindingContext = New WF.BindingContext()
        End Sub
        Public Property DataSource As Object
            Get
                Return Inner.DataSource
            End Get
            Set(value As Object)
                Inner.DataSource = value
            End Set
        End Property
        Public Property DisplayMember As String
            Get
                Return Inner.DisplayMember
            End Get
            Set(value As String)
                Inner.DisplayMember = value
            End Set
        End Property
        Public Property ValueMember As String
            Get
                Return Inner.ValueMember
            End Get
            Set(value As String)
                Inner.ValueMember = value
            End Set
        End Property
    End Class

    Public Class ComboBox
        Inherits ListOf(Of WF.ComboBox)
        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedValueChanged As EventHandler
        Public Sub New()
            AddHandler Inner.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(Me, e)
            AddHandler Inner.SelectedValueChanged, Sub(s, e) RaiseEvent SelectedValueChanged(Me, e)
            ' Mono draws a disabled combo's text in a pale caption colour: draw it grey, as a disabled text box.
            AddHandler Inner.EnabledChanged, Sub(s, e) Inner.DrawMode = If(Inner.Enabled, WF.DrawMode.Normal, WF.DrawMode.OwnerDrawFixed)
            AddHandler Inner.DrawItem, Sub(s, e)
                                           e.DrawBackground()
                                           If e.Index >= 0 Then WF.TextRenderer.DrawText(e.Graphics, Inner.GetItemText(Inner.Items(e.Index)), e.Font, e.Bounds, SystemColors.GrayText,
                                                                                         WF.TextFormatFlags.SingleLine Or WF.TextFormatFlags.NoPadding Or WF.TextFormatFlags.NoPrefix)
                                       End Sub
        End Sub
        Public Property SelectedValue As Object
            Get
                Return Inner.SelectedValue
            End Get
            Set(value As Object)
                Inner.SelectedValue = value
            End Set
        End Property
        Public ReadOnly Property SelectedItem As Object
            Get
                Return Inner.SelectedItem
            End Get
        End Property
        Public Property SelectedIndex As Integer
            Get
                Return Inner.SelectedIndex
            End Get
            Set(value As Integer)
                Inner.SelectedIndex = value
            End Set
        End Property
        Public ReadOnly Property Items As WF.ComboBox.ObjectCollection
            Get
                Return Inner.Items
            End Get
        End Property
        Public Property DropDownStyle As WF.ComboBoxStyle
            Get
                Return Inner.DropDownStyle
            End Get
            Set(value As WF.ComboBoxStyle)
                Inner.DropDownStyle = value
            End Set
        End Property
        Public Property DropDownWidth As Integer
            Get
                Return Inner.DropDownWidth
            End Get
            Set(value As Integer)
                ' Widths below 1 are stored as 1 here, so 0 or a negative width never fails
                ' through this class, while Windows Forms' ComboBox.DropDownWidth itself throws
                ' ArgumentOutOfRangeException for them.
                Inner.DropDownWidth = Math.Max(1, value)
            End Set
        End Property
        Public Property FormattingEnabled As Boolean
            Get
                Return Inner.FormattingEnabled
            End Get
            Set(value As Boolean)
                Inner.FormattingEnabled = value
            End Set
        End Property
    End Class

    ''' <summary>Check box and radio button: Checked and CheckedChanged.</summary>
    Public Class CheckOf(Of T As {WF.ButtonBase, New})
        Inherits Hosted(Of T)
        Public Event CheckedChanged As EventHandler
        Public Sub New()
            GetType(T).GetEvent("CheckedChanged").AddEventHandler(Inner, New EventHandler(Sub(s, e) OnCheckedChanged(e)))
        End Sub
        Protected Overridable Sub OnCheckedChanged(e As EventArgs)
            RaiseEvent CheckedChanged(Me, e)
        End Sub
        Public Property CheckAlign As ContentAlignment
            Get
                Return CObj(Inner).CheckAlign
            End Get
            Set(value As ContentAlignment)
                CObj(Inner).CheckAlign = value
            End Set
        End Property
        Public Property Checked As Boolean
            Get
                Return CObj(Inner).Checked
            End Get
            Set(value As Boolean)
                CObj(Inner).Checked = value
            End Set
        End Property
    End Class

    Public Class CheckBox
        Inherits CheckOf(Of WF.CheckBox)
    End Class

    ''' <summary>Radio button: checking one unchecks the other radio buttons of the same parent.</summary>
    Public Class RadioButton
        Inherits CheckOf(Of WF.RadioButton)
        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            If Checked AndAlso Parent IsNot Nothing Then
                For Each r In Parent.Controls.OfType(Of RadioButton)()
                    If r IsNot Me Then r.Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub
    End Class

    Public Class DateTimePicker
        Inherits Hosted(Of WF.DateTimePicker)
        Public Event ValueChanged As EventHandler
        Public Sub New()
            AddHandler Inner.ValueChanged, Sub(s, e) RaiseEvent ValueChanged(Me, e)
        End Sub
    End Class

    Public Class SelectionRange
        Public Sub New(start As Date, [end] As Date)
            Me.Start = start
            Me.End = [end]
        End Sub
        Public ReadOnly Property Start As Date
        Public ReadOnly Property [End] As Date
    End Class

    ''' <summary>Month calendar; Value is the selected day, ValueChanged raised when it changes.</summary>
    Public Class MonthCalendar
        Inherits Hosted(Of WF.MonthCalendar)
        Public Event ValueChanged As EventHandler
        Public Sub New()
            Inner.MaxSelectionCount = 1
            Inner.ForeColor = SystemColors.WindowText
            ' Mono's calendar leaves out the day grid at most font sizes (8.25 pt among them); at 8 pt it draws it.
            Inner.Font = New Font(Inner.Font.FontFamily, 8.0F)
            AddHandler Inner.DateChanged, Sub(s, e) RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub
        Public Property Value As Date
            Get
                Return Inner.SelectionStart
            End Get
            Set(value As Date)
                Inner.SetDate(value)
            End Set
        End Property
        Public Property SelectionStart As Date
            Get
                Return Inner.SelectionStart
            End Get
            Set(value As Date)
                Inner.SelectionStart = value
            End Set
        End Property
        Public Property SelectionEnd As Date
            Get
                Return Inner.SelectionEnd
            End Get
            Set(value As Date)
                Inner.SelectionEnd = value
            End Set
        End Property
        Public Property SelectionRange As SelectionRange
            Get
                Return New SelectionRange(Inner.SelectionStart, Inner.SelectionEnd)
            End Get
            Set(value As SelectionRange)
                Inner.SelectionRange = New WF.SelectionRange(value.Start, value.End)
            End Set
        End Property
    End Class

    Public Class ListBox
        Inherits Hosted(Of WF.ListBox)
        Public ReadOnly Property SelectedItem As Object
            Get
                Return Inner.SelectedItem
            End Get
        End Property
    End Class

    Public Class CheckedListBox
        Inherits ListOf(Of WF.CheckedListBox)
        Public Event ItemCheck As WF.ItemCheckEventHandler
        Public Sub New()
            Inner.CheckOnClick = True
            AddHandler Inner.ItemCheck, Sub(s, e) RaiseEvent ItemCheck(Me, e)
        End Sub
        Public ReadOnly Property CheckedItems As WF.CheckedListBox.CheckedItemCollection
            Get
                Return Inner.CheckedItems
            End Get
        End Property
    End Class

    Public Class ListView
        Inherits Hosted(Of WF.ListView)
        Public Sub New()
            Inner.View = WF.View.Details
        End Sub
        Public ReadOnly Property Items As WF.ListView.ListViewItemCollection
            Get
                Return Inner.Items
            End Get
        End Property
        Public ReadOnly Property Columns As WF.ListView.ColumnHeaderCollection
            Get
                Return Inner.Columns
            End Get
        End Property
    End Class

    Public Class ColumnHeader
        Inherits WF.ColumnHeader
    End Class

    Public Class ListViewItem
        Inherits WF.ListViewItem
    End Class

    ''' <summary>A list item that carries a panel.</summary>
    Public Class ListViewPanelItem
        Inherits ListViewItem
        Public Property Panel As Panel
    End Class

    ''' <summary>Tool tips for Gizmox controls (set on the hosted Windows Forms parts too).</summary>
    Public Class ToolTip
        Inherits Component
        Private ReadOnly _tip As New WF.ToolTip()
        Public Sub SetToolTip(c As Control, text As String)
            _tip.SetToolTip(c, text)
            For Each k As WF.Control In DirectCast(c, WF.Control).Controls
                If Not TypeOf k Is Control Then _tip.SetToolTip(k, text)
            Next
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Validation of a text box (a client script, its message and the characters allowed); the module only builds it.</summary>
    Public Class TextBoxValidation
        ''' <summary>
        ''' All three arguments are dropped and nothing is kept, so no text box is ever checked
        ''' against the script or the allowed characters and the message never appears; in Visual
        ''' WebGui the object holds them to validate the text box.
        ''' </summary>
        Public Sub New(validationScript As String, errorMessage As String, allowedChars As String)
        End Sub
    End Class

End Namespace
