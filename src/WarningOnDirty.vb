' Marks a form as having unsaved changes: change events on text boxes, masked text boxes, combo
' boxes, date pickers, check boxes, radio buttons, grids and checked list boxes found under the
' registered controls all call PaintWarningControl, which adds a warning style to one chosen
' warning control. Clicking that control, or setting IsInEditMode to False, puts its original
' template back. SetWarningControl captures the template to restore. Painting shows nothing until
' SetWarningsToEnableTo(True) is called. Watched controls are registered through
' SetControlsToHandlerWhenDirty or AddControlsToHandlerWhenDirty, and an optional external action
' runs after every paint and every restore.
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Common.Interfaces
Imports Gizmox.WebGUI.Common.Resources

Public Class WarningOnDirty
    Implements IDisposable


    ''' <summary>
    ''' The control that gets painted; it is Nothing until SetWarningControl and again after
    ''' CleanWarningControl, and while it is Nothing both paint methods only update the edit flag.
    ''' </summary>
    Private gCtrl As Gizmox.WebGUI.Forms.Control
    Private lblCtrl As Gizmox.WebGUI.Forms.LinkLabel
    Private gWStyle As String = "AlertGravar"
    ''' <summary>
    ''' The template the warning control had when it was set; restoring writes it back and painting
    ''' puts it in front of the warning class.
    ''' </summary>
    Private gWOriginalStyle As String = ""
    ''' <summary>
    ''' Holds only the input controls that received a handler; Disable finds controls solely through
    ''' this list, so a handler is detached only if its control is in here.
    ''' </summary>
    Private gWatchedCtrls As List(Of Gizmox.WebGUI.Forms.Control)
    ''' <summary>
    ''' Defaults to False, so PaintWarningControl changes nothing visible until
    ''' SetWarningsToEnableTo(True); restoring does not look at this flag.
    ''' </summary>
    Private gEnabled As Boolean
    Private gEnableControlWhenPainted As Boolean

    Public Sub SetWarningControl(ByVal ctrl As Gizmox.WebGUI.Forms.Control)
        ' A previous warning control lets go of its click handler.
        CleanWarningControl()
        Me.gCtrl = ctrl
        ' ctrl must not be Nothing, since its template is read at once; any later change to that
        ' template made elsewhere is overwritten by the next paint or restore.
        Me.gWOriginalStyle = ctrl.CustomTemplate
        AddHandler ctrl.Click, AddressOf PaintWarningControlToOriginalColor

    End Sub

    Public Sub SetWarningCostumeTemplate(ByVal style As String)
        Me.gWStyle = style
    End Sub

    Public Sub SetControlsToHandlerWhenDirty(ByVal ParamArray ctrl() As Gizmox.WebGUI.Forms.Control)
        ' The controls watched so far are let go before the list is replaced.
        Me.Disable()
        Me.gWatchedCtrls = New List(Of Gizmox.WebGUI.Forms.Control)
        AddControlsToHandlerWhenDirty(ctrl)
    End Sub


    Public Sub AddControlsToHandlerWhenDirty(ByVal ParamArray ctrl() As Gizmox.WebGUI.Forms.Control)
        ' Lets AddControlsToHandlerWhenDirty be called without a prior
        ' SetControlsToHandlerWhenDirty.
        If Me.gWatchedCtrls Is Nothing Then
            Me.gWatchedCtrls = New List(Of Gizmox.WebGUI.Forms.Control)
        End If
        For Each item As Gizmox.WebGUI.Forms.Control In ctrl
            ' A control with no children is checked itself, while one with children is never
            ' checked itself and only its descendants are. Example: passing a panel that holds a
            ' text box and a group box with a check box registers the text box and the check box
            ' but not the panel or the group box.
            If item.Controls.Count = 0 Then
                SearchHandlersToSetIfDirty(item)
            Else
                SearchHandlersToSetIfDirty(item.Controls)
            End If
        Next

    End Sub
    Public Sub ClearControlsToHandlerWhenDirty()
        If Me.gWatchedCtrls Is Nothing Then
            Exit Sub
        End If
        ' Handlers are detached while the list is still filled, because Disable finds the controls
        ' only through it.
        Me.Disable()
        For Each item As Gizmox.WebGUI.Forms.Control In gWatchedCtrls
            ' Each watched control is passed to UiExtensions.DisposeChildren before the list is
            ' emptied.
            UiExtensions.DisposeChildren(item)
        Next
        Me.gWatchedCtrls = New List(Of Gizmox.WebGUI.Forms.Control)
    End Sub
    Public Sub SetWarningsToEnableTo(ByVal enabledValue As Boolean)
        Me.gEnabled = enabledValue
    End Sub
    Public Sub SetOriginalWarningControlTemplate()
        PaintWarningControlToOriginalColor(Nothing, Nothing)
    End Sub


    Private _IsInEditMode As Boolean

    ''' <summary>
    ''' The getter reports the last paint or restore, not the last value set: setting True while
    ''' warnings are disabled, or with no warning control, still reads back True even though nothing
    ''' is repainted.
    ''' </summary>
    Public Property IsInEditMode As Boolean

        Set(ByVal value As Boolean)
            If value Then
                PaintWarningControl(Nothing, Nothing)
            Else
                PaintWarningControlToOriginalColor(Nothing, Nothing)

            End If
        End Set
        Get
            Return _IsInEditMode
        End Get
    End Property

#Region " Actions on dirty changed"
    Dim _dirtyChangedExternalAction As Action

    Public Sub SetExternalActionToDirtyChanged(ByVal action As Action)
        Me._dirtyChangedExternalAction = action
    End Sub
#End Region

    Public Sub EnableButtonWhenPainted(ByVal enableIt As Boolean)
        Me.gEnableControlWhenPainted = enableIt
    End Sub

    Private Sub PaintWarningControl(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The flag is set before the guards, so IsInEditMode reads True even when nothing is
        ' painted.
        Me._IsInEditMode = True

        If Me.gCtrl Is Nothing Then Exit Sub
        If Not gEnabled Then
            Exit Sub
        End If
        ' Appends the warning class to the control's original template, separated by a space,
        ' so repeated edits do not add it again. Example: "BtnSave" with gWStyle "AlertGravar"
        ' becomes "BtnSave AlertGravar"; an empty template gives " AlertGravar".
        Me.gCtrl.CustomTemplate = String.Join(" ", {Me.gWOriginalStyle, Me.gWStyle})
        ' Both paint paths call Styler.ForceApply right after changing CustomTemplate.
        InovarMais.Core.Web.Style.Styler.ForceApply(Me.gCtrl)
        ' This runs on every triggering event, for example on each key press in a watched text
        ' box, not only on the first change.
        If Not Me._dirtyChangedExternalAction Is Nothing Then
            Me._dirtyChangedExternalAction.Invoke()
        End If
        ' This only ever enables the control; restoring never disables it again.
        If Me.gEnableControlWhenPainted Then
            Me.gCtrl.Enabled = True
        End If
    End Sub

    Private Sub PaintWarningControlToOriginalColor(ByVal sender As Object, ByVal e As System.EventArgs)
        Me._IsInEditMode = False

        ' There is no gEnabled check here, so restoring works even while warnings are disabled.
        If Me.gCtrl Is Nothing Then Exit Sub

        Me.gCtrl.CustomTemplate = Me.gWOriginalStyle
        InovarMais.Core.Web.Style.Styler.ForceApply(Me.gCtrl)
        If Not Me._dirtyChangedExternalAction Is Nothing Then
            Me._dirtyChangedExternalAction.Invoke()
        End If
    End Sub

    Private Sub SearchHandlersToSetIfDirty(ByVal ctrl As Gizmox.WebGUI.Forms.Control.ControlCollection)
        ' Each child is checked itself and, if it has children, its subtree is walked too, so
        ' descendants at any depth are inspected.
        For Each Ct As Gizmox.WebGUI.Forms.Control In ctrl
            SearchHandlersToSetIfDirty(Ct)
            If Ct.HasChildren Then
                SearchHandlersToSetIfDirty(Ct.Controls)
            End If

        Next
    End Sub

    Private Sub SearchHandlersToSetIfDirty(ByVal ct As Gizmox.WebGUI.Forms.Control)
        ' Each matched type gets the handler on the event that signals a user change (key press
        ' for text boxes, value or check changes for pickers and lists, end of cell edit for
        ' grids), and Contains keeps each control in the watch list once.
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.TextBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.TextBox).KeyPress, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then
                Me.gWatchedCtrls.Add(ct)
            End If
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.MaskedTextBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.MaskedTextBox).KeyPress, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then
                Me.gWatchedCtrls.Add(ct)
            End If
        End If

        If TypeOf (ct) Is Gizmox.WebGUI.Forms.ComboBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.ComboBox).SelectedValueChanged, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then
                Me.gWatchedCtrls.Add(ct)
            End If
        End If

        If TypeOf (ct) Is Gizmox.WebGUI.Forms.DateTimePicker Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.DateTimePicker).ValueChanged, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then
                Me.gWatchedCtrls.Add(ct)
            End If
        End If

        If TypeOf (ct) Is Gizmox.WebGUI.Forms.CheckBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.CheckBox).CheckedChanged, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then
                Me.gWatchedCtrls.Add(ct)
            End If
        End If

        If TypeOf (ct) Is Gizmox.WebGUI.Forms.RadioButton Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.RadioButton).CheckedChanged, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then
                Me.gWatchedCtrls.Add(ct)
            End If
        End If

        If TypeOf (ct) Is Gizmox.WebGUI.Forms.DataGridView Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.DataGridView).CellEndEdit, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then
                Me.gWatchedCtrls.Add(ct)
            End If
        End If
        If TypeOf (ct) Is Gizmox.WebGUI.Forms.CheckedListBox Then
            AddHandler CType(ct, Gizmox.WebGUI.Forms.CheckedListBox).ItemCheck, AddressOf PaintWarningControl
            If Not gWatchedCtrls.Contains(ct) Then
                Me.gWatchedCtrls.Add(ct)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This must mirror SearchHandlersToSetIfDirty type by type and event by event; a type added
    ''' there without a matching removal here would keep firing after Disable.
    ''' </summary>
    Private Sub Disable()
        If Me.gWatchedCtrls Is Nothing Then
            Exit Sub
        End If
        For Each Ct As Gizmox.WebGUI.Forms.Control In gWatchedCtrls
            If TypeOf (Ct) Is Gizmox.WebGUI.Forms.TextBox Then
                RemoveHandler CType(Ct, Gizmox.WebGUI.Forms.TextBox).KeyPress, AddressOf PaintWarningControl
            End If
            If TypeOf (Ct) Is Gizmox.WebGUI.Forms.MaskedTextBox Then
                RemoveHandler CType(Ct, Gizmox.WebGUI.Forms.MaskedTextBox).KeyPress, AddressOf PaintWarningControl

            End If

            If TypeOf (Ct) Is Gizmox.WebGUI.Forms.ComboBox Then
                RemoveHandler CType(Ct, Gizmox.WebGUI.Forms.ComboBox).SelectedValueChanged, AddressOf PaintWarningControl
            End If

            If TypeOf (Ct) Is Gizmox.WebGUI.Forms.DateTimePicker Then
                RemoveHandler CType(Ct, Gizmox.WebGUI.Forms.DateTimePicker).ValueChanged, AddressOf PaintWarningControl
            End If


            If TypeOf (Ct) Is Gizmox.WebGUI.Forms.CheckBox Then
                RemoveHandler CType(Ct, Gizmox.WebGUI.Forms.CheckBox).CheckedChanged, AddressOf PaintWarningControl

            End If

            If TypeOf (Ct) Is Gizmox.WebGUI.Forms.RadioButton Then
                RemoveHandler CType(Ct, Gizmox.WebGUI.Forms.RadioButton).CheckedChanged, AddressOf PaintWarningControl
            End If
            If TypeOf (Ct) Is Gizmox.WebGUI.Forms.DataGridView Then
                RemoveHandler CType(Ct, Gizmox.WebGUI.Forms.DataGridView).CellEndEdit, AddressOf PaintWarningControl
            End If
            If TypeOf (Ct) Is Gizmox.WebGUI.Forms.CheckedListBox Then
                RemoveHandler CType(Ct, Gizmox.WebGUI.Forms.CheckedListBox).ItemCheck, AddressOf PaintWarningControl
            End If
        Next
    End Sub
    Private Sub Enable()
        ' Reapplies the same search rule to the controls already in the watch list.
        For Each item As Gizmox.WebGUI.Forms.Control In gWatchedCtrls
            If item.Controls.Count = 0 Then
                SearchHandlersToSetIfDirty(item)
            Else
                SearchHandlersToSetIfDirty(item.Controls)
            End If
        Next
    End Sub

    Private Sub CleanWarningControl()
        If Me.gCtrl Is Nothing Then Exit Sub
        ' The same method is named here as in SetWarningControl, so the removal matches the
        ' handler added there.
        RemoveHandler gCtrl.Click, AddressOf PaintWarningControlToOriginalColor
        Me.gCtrl = Nothing
    End Sub

#Region "Disposer IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Disable runs before the list is set to Nothing, because it needs the list to
                ' find the handlers.
                Disable()
                CleanWarningControl()
                gWatchedCtrls = Nothing
            End If
        End If
        ' The object is marked disposed for either value of disposing, so a second Dispose call
        ' does nothing.
        Me.disposedValue = True
    End Sub

    ' Este código é adicionado por Visual Basic para implementar corretamente o padrão Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza acima.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
