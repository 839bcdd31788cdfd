' A picker form that lists one enrolment's DTOComportamentoAluno records in a grid and passes the
' chosen ones to a caller-supplied callback. PopulateForm must run first: it stores the app item,
' enrolment key, callback and excluded ids, then loads the grid, and each row's Tag keeps its
' record. The save button sends every checked row, and a double-click sends a single row. Both
' paths go through InvokeSelectedChanged, which runs the callback and may close the form.
Imports Gizmox.WebGUI.Forms
Imports InovarServices.GLOBAL_
Imports System.Collections.Generic
Imports System.Linq
Imports InovarServices.DALDTOs
Imports InovarMais.Core.Shared
Imports InovarDal.Rm
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web

Public Class JEscolheComportamentos
    Inherits FormBase

    Private _service As New ComportamentoAlunoService
    Private _pkmatricula As Integer
    Private _appItem As AppItem

    ''' <summary>
    ''' When this is Nothing, both Confirm overloads return at once, so the form never confirms or
    ''' closes.
    ''' </summary>
    Public Property OnConfirmAction As Action(Of List(Of DTOComportamentoAluno))
    Public Property CloseOnConfirm As Boolean = True
    ''' <summary>
    ''' Passed to the service query so these ids are left out of the grid.
    ''' </summary>
    Public Property IdsToIgnore As New List(Of Integer)

    Public Sub PopulateForm(app As AppItem,
                            pkMatricula As Integer,
                            onConfirm As Action(Of List(Of DTOComportamentoAluno)),
                            Optional idsToIgnore As IEnumerable(Of Integer) = Nothing)
        ' The fields are set before LoadData because LoadData reads all of them.
        _appItem = app
        _pkmatricula = pkMatricula
        OnConfirmAction = onConfirm
        ' When no ids are passed, the current IdsToIgnore list is kept. Otherwise the sequence is
        ' copied into a new list, so later changes to the caller's sequence do not affect this
        ' form.
        If idsToIgnore IsNot Nothing Then
            Me.IdsToIgnore = New List(Of Integer)(idsToIgnore)
        End If

        LoadData()
    End Sub

    Private Sub LoadData()
        ' The enrolment's records, less those the caller has already linked.
        FillDG(_service.GetComportamentosAluno(_appItem, _pkmatricula, Nothing, Nothing, False, IdsToIgnore))
    End Sub

    ''' <summary>
    ''' Clears the grid and adds one row per record. The row's Tag is what both confirm paths cast
    ''' back to a record.
    ''' </summary>
    Private Sub FillDG(registos As List(Of DTOComportamentoAluno))
        dg.Clear()
        Dim nameProf As String
        For Each registo As DTOComportamentoAluno In registos
            ' Shows the short professor name followed by the subject in brackets.
            nameProf = "{0} ({1})".FormatWith(registo.ProfessorNomeReduzido, registo.Nome_Disciplina)
            Dim rowIndex = dg.Rows.Add
            dg(colData.Index, rowIndex).Value = registo.Data.To_ddmmyyyy_ZeroPadded
            dg(colHora.Index, rowIndex).Value = registo.HoraInicio & "-" & registo.HoraTermo

            dg(colGrau.Index, rowIndex).Value = registo.Grau
            dg(colDocente.Index, rowIndex).Value = nameProf

            Dim row = dg.Rows(rowIndex)
            row.Tag = registo

            If row.Cells(colGrau.Index).Value Is DBNull.Value Then
            Else
                ' Grades 1 to 6 use progressively darker blue text. For example, grade 4 gives
                ' RoyalBlue. Any other grade leaves the text colour unchanged.
                Select Case registo.Grau
                    Case 1
                        row.Cells(colGrau.Index).Style.ForeColor = Color.LightSteelBlue
                    Case 2
                        row.Cells(colGrau.Index).Style.ForeColor = Color.CornflowerBlue
                    Case 3
                        row.Cells(colGrau.Index).Style.ForeColor = Color.SteelBlue
                    Case 4
                        row.Cells(colGrau.Index).Style.ForeColor = Color.RoyalBlue
                    Case 5
                        row.Cells(colGrau.Index).Style.ForeColor = Color.MediumBlue
                    Case 6
                        row.Cells(colGrau.Index).Style.ForeColor = Color.MidnightBlue
                    Case Else
                        row.DefaultCellStyle.BackColor = Color.Transparent
                End Select
            End If
        Next
        ' Rows are resized after they are all added, so their heights fit the wrapped text.
        dg.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dg.AutoResizeRows()
    End Sub

    Private Function GetSelectedByCheckBox() As List(Of DTOComportamentoAluno)
        ' Takes the select-column cell of each row and keeps rows whose value is True, in grid
        ' order.
        Dim selected As IEnumerable(Of DTOComportamentoAluno) = (From row As DataGridViewRow In dg.Rows
                                                                 From cel As DataGridViewCell In row.Cells
                                                                 Where cel.ColumnIndex = colSelect.Index AndAlso cel.Value = True
                                                                 Select CType(row.Tag, DTOComportamentoAluno))
        Return New List(Of DTOComportamentoAluno)(selected)
    End Function

    Private Sub Confirm(rowIndex As Integer)
        If OnConfirmAction Is Nothing Then Return
        ' A header double-click reports a negative row index, so it is ignored here.
        If rowIndex < 0 Then Return

        Dim row = dg.Rows(rowIndex)
        Dim comportamento = CType(row.Tag, DTOComportamentoAluno)

        If comportamento IsNot Nothing Then
            Me.InvokeSelectedChanged({comportamento}.ToList())
        End If
    End Sub

    Private Sub Confirm()
        If OnConfirmAction Is Nothing Then Return

        Dim selected = GetSelectedByCheckBox()
        InvokeSelectedChanged(selected)
    End Sub

    Private Sub InvokeSelectedChanged(selected As List(Of DTOComportamentoAluno))
        ' An empty selection does nothing and leaves the form open. The callback runs before the
        ' form closes.
        If Not selected.Any Then Return
        OnConfirmAction.Invoke(selected)
        If CloseOnConfirm Then
            Me.Close()
        End If
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Confirm()
    End Sub

    Private Sub dg_CellDoubleClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles dg.CellDoubleClick
        Confirm(e.RowIndex)
    End Sub
End Class
