' Lets the user copy difficulties from the previous school year into the given year, for one
' discipline and course. PopulateForm must run first. It stores the year in a field and fills
' DGAlinea with each previous-year difficulty that has no match in the current year, tagging every
' row with its category and difficulty ids. Rows are ticked one by one or all at once through
' cbxTodos. btnSave_Click sends the ticked rows' tags and the stored year to the service, closes
' the form and then fires OnRecuperouDificuldades.
Imports System.Collections.Generic
Imports System.Linq
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports InovarServices
Imports InovarServices.DTO.Escola
Imports InovarServices.DALDTOs
Imports Microsoft.VisualBasic
Imports GUICaracterizacao
Imports InovarServices.EnsinoBasico
Imports InovarServices.General
Imports InovarServices.General.InfoCaduca
Imports InovarServices.Professores
Imports InovarServices.Professores.DTOs
Imports InovarMais.Core.Web.Extensions.UI

Partial Public Class JRecuperarDificuldades
    Inherits InovarMais.Core.Web.FormBase

    ''' <summary>
    ''' Optional callback run after a save, once the form is closed; when it is Nothing, no one is
    ''' notified.
    ''' </summary>
    Public OnRecuperouDificuldades As Action
    Private servico As New ApoiosService()
    Private anoLetivo As Integer
    Private idMatriz As Integer
    Private idDisciplina As Integer
    Private dirtyWarning As New WarningOnDirty()

    Private Sub JRecuperarDificuldades_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.dirtyWarning.SetWarningControl(Me.btnSave, True)
        Me.dirtyWarning.SetControlsToHandlerWhenDirty({Me.DGAlinea})
    End Sub

    Public Sub PopulateForm(idCurso As Integer, idDisciplina As Integer, anoLetivo As Integer, idMatrizCurricular As Integer)
        Me.anoLetivo = anoLetivo
        Me.idMatriz = idMatrizCurricular
        Me.idDisciplina = idDisciplina

        Dim listaDificuldadesAno = servico.CarregarCategoriasDificuldadesPorDisciplina(idDisciplina, idCurso, anoLetivo)

        Dim listaDificuldadesAnoAnterior = servico.CarregarCategoriasDificuldadesPorDisciplina(idDisciplina, idCurso, anoLetivo - 1)

        ' Warnings are off while rows are added from code, so filling the grid does not mark the
        ' form dirty.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        For Each categoria In listaDificuldadesAnoAnterior
            For Each dificuldade In categoria.Lista
                ' Matching is by description text, not id. A previous-year difficulty is skipped
                ' only when a current-year category with the same description also lists a
                ' difficulty with the same description.
                Dim catWhere = listaDificuldadesAno.Where(Function(x) x.descricaoCategoriaDificuldade = categoria.descricaoCategoriaDificuldade AndAlso x.Lista.Any(Function(z) z.descricaoDificuldade = dificuldade.descricaoDificuldade))
                If catWhere.Count() <= 0 Then
                    ' The tag keeps the previous-year ids; btnSave_Click reads it back from every
                    ' ticked row.
                    Dim tag As Tuple(Of Integer, Integer) = Tuple.Create(dificuldade.idCategoria, dificuldade.idDificuldade)
                    DGAlinea.Rows.Add(False, categoria.descricaoCategoriaDificuldade, dificuldade.descricaoDificuldade)
                    DGAlinea.LastRow.Tag = tag
                End If
            Next
        Next
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub cbxTodos_CheckedChanged(sender As Object, e As EventArgs) Handles cbxTodos.CheckedChanged

        Dim val = cbxTodos.Checked

        For Each row As DataGridViewRow In Me.DGAlinea.Rows
            row.Cells(Me.dgtAtivo.Name).Value = val
        Next

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim toInsert As New List(Of Tuple(Of Integer, Integer))
        For Each row As DataGridViewRow In DGAlinea.Rows
            If row.Cells(dgtAtivo.Name).Value Then
                toInsert.Add(row.Tag)
            End If
        Next

        ' If no row is ticked, an empty list is still passed to the service.
        servico.MigraDificuldades(toInsert, anoLetivo,
                                  SessionHelper.GetFromSession().User.Nome,
                                  InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))

        Close()
        Dispose()
        If OnRecuperouDificuldades IsNot Nothing Then
            OnRecuperouDificuldades.Invoke()
        End If
    End Sub

    Private Sub JRecuperarDificuldades_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dispose()
    End Sub

End Class
