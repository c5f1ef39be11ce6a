' Manages the planned contents of one discipline context, which is the course, year, discipline,
' option group, discipline type, module, school year and origin application, as an in-memory list
' that can be edited and then saved. Reset loads the stored items through
' PlanificacaoConteudosService, the keys the service reports as in use, and the initial
' UsarNosSumarios flag. Every constructor ends by calling it, because all other methods read the
' lists it creates. The add, remove and edit methods change only the working list and raise the
' dirty flag. Stored items that are removed wait in a deletion queue. Gravar validates, writes,
' deletes and calls Reset only when everything succeeded, while export and copy from the previous
' year refuse to run on unsaved work.
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Shared
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.GLOBAL_.ConteudosProgramaticos

Namespace ViewModels

    Public Class GerirPlanificacoesDisciplinaVM
#Region "Backing Fields"

        ''' <summary>
        ''' Working copy of the plan. Items with key 0 have not been stored yet. Reset replaces the
        ''' whole list, so outside references to the old list go stale.
        ''' </summary>
        Private _planificacaoDisciplina As List(Of DTOPlanificacaoConteudos)
        ''' <summary>
        ''' Stored items taken out by RemoveItem and waiting for Gravar to delete them. Unsaved
        ''' items (key 0) never enter this queue. Reset empties it.
        ''' </summary>
        Private _planificacoesAApagar As List(Of DTOPlanificacaoConteudos)
        Private _fkCurso As Integer
        Private _fkAno As Integer
        Private _fkDisciplina As Integer
        Private _fkGrupoOpcaoDisciplinar As Integer
        Private _fkTipoDisciplina As Integer
        Private _fkModulo As Integer
        Private _anoLectivo As Integer
        Private _aplicacaoOrigem As AppItem
        ''' <summary>
        ''' Dirty flag exposed as IsDirty. Each successful change sets it, and only Reset clears it.
        ''' </summary>
        Private _inEditMode As Boolean
        Private _usarNosSumarios As Boolean
        ''' <summary>
        ''' Flag value as loaded by Reset. It is compared with _usarNosSumarios to raise the dirty
        ''' flag and to decide whether Gravar logs the change.
        ''' </summary>
        Private _usarNosSumariosInicial As Boolean
        ''' <summary>
        ''' Keys from DaListaPksPlanificacaoEmUso at the last Reset. PodeApagarConteudo refuses any
        ''' key in this set.
        ''' </summary>
        Private _lPksComSumarios As IEnumerable(Of Integer)


#End Region

#Region "Properties"

        Public ReadOnly Property FK_Curso As Integer
            Get
                Return _fkCurso
            End Get
        End Property

        Public ReadOnly Property FK_Ano As Integer
            Get
                Return _fkAno
            End Get
        End Property

        Public ReadOnly Property FK_Disciplina As Integer
            Get
                Return _fkDisciplina
            End Get
        End Property

        Public ReadOnly Property FK_GrupoOpcaoDisciplinar As Integer
            Get
                Return _fkGrupoOpcaoDisciplinar
            End Get
        End Property

        Public ReadOnly Property FK_TipoDisciplina As Integer
            Get
                Return _fkTipoDisciplina
            End Get
        End Property

        Public ReadOnly Property FK_Modulo As Integer
            Get
                Return _fkModulo
            End Get
        End Property

        Public ReadOnly Property AnoLectivo As Integer
            Get
                Return _anoLectivo
            End Get
        End Property

        Public ReadOnly Property AplicacaoOrigem As AppItem
            Get
                Return _aplicacaoOrigem
            End Get
        End Property

        Public ReadOnly Property PlanificacaoDisciplina As IEnumerable(Of DTOPlanificacaoConteudos)
            Get
                Return _planificacaoDisciplina
            End Get
        End Property

        Public ReadOnly Property IsDirty As Boolean
            Get
                Return _inEditMode
            End Get
        End Property

        Public ReadOnly Property PKsComSumarios As IEnumerable(Of Integer)
            Get
                Return _lPksComSumarios
            End Get
        End Property

        Public Property UsarNosSumarios As Boolean
            Get
                Return _usarNosSumarios
            End Get
            Set(value As Boolean)
                _usarNosSumarios = value

                ' The value is copied onto every current item, so rows saved by Gravar carry it.
                ' Items added later receive it in AdicionaItem and EditaItem.
                For Each dto In _planificacaoDisciplina
                    dto.UsarNosSumarios = value
                Next

                ' The setter only raises the flag and never lowers it. With an initial True,
                ' setting False makes the plan dirty, and setting True again leaves it dirty.
                _inEditMode = _inEditMode OrElse _usarNosSumariosInicial <> value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constructor with context values.
        ''' </summary>
        ''' <param name="fkCurso">Parameter key of Curso.</param>
        ''' <param name="fkAno">Parameter key of Ano.</param>
        ''' <param name="fkDisciplina">Parameter key of Disciplina.</param>
        ''' <param name="fkGrupoOpcaoDisciplinar">Parameter key of GrupoOpcaoDisciplinar.</param>
        ''' <param name="fkTipoDisciplina">Parameter key of TipoDisciplina.</param>
        ''' <param name="fkModulo">Parameter key of Modulo.</param>
        ''' <param name="anoLectivo">Parameter anoLectivo.</param>
        ''' <param name="aplicacaoOrigem">Application of origin (Default: Ensino_Basico).</param>
        Public Sub New(fkCurso As Integer,
                       fkAno As Integer,
                       fkDisciplina As Integer,
                       fkGrupoOpcaoDisciplinar As Integer,
                       fkTipoDisciplina As Integer,
                       fkModulo As Integer,
                       anoLectivo As Integer,
                       aplicacaoOrigem As AppItem)
            ' The context must be assigned before Reset, because Reset queries the service with
            ' these fields.
            _fkCurso = fkCurso
            _fkAno = fkAno
            _fkDisciplina = fkDisciplina
            _fkGrupoOpcaoDisciplinar = fkGrupoOpcaoDisciplinar
            _fkTipoDisciplina = fkTipoDisciplina
            _fkModulo = fkModulo
            _anoLectivo = anoLectivo
            _aplicacaoOrigem = aplicacaoOrigem

            Reset()
        End Sub

        ''' <summary>
        ''' Constructor with context values.
        ''' </summary>
        ''' <param name="fkCurso">Parameter key of Curso.</param>
        ''' <param name="fkAno">Parameter key of Ano.</param>
        ''' <param name="fkDisciplina">Parameter key of Disciplina.</param>
        ''' <param name="fkGrupoOpcaoDisciplinar">Parameter key of GrupoOpcaoDisciplinar.</param>
        ''' <param name="fkTipoDisciplina">Parameter key of TipoDisciplina.</param>
        ''' <param name="fkModulo">Parameter key of Modulo.</param>
        ''' <param name="anoLectivo">Parameter anoLectivo.</param>
        Public Sub New(fkCurso As Integer,
                       fkAno As Integer,
                       fkDisciplina As Integer,
                       fkGrupoOpcaoDisciplinar As Integer,
                       fkTipoDisciplina As Integer,
                       fkModulo As Integer,
                       anoLectivo As Integer)
            ' Without an origin application, Ensino_Basico is used.
            Me.New(
                fkCurso,
                fkAno,
                fkDisciplina,
                fkGrupoOpcaoDisciplinar,
                fkTipoDisciplina,
                fkModulo,
                anoLectivo,
                AppItem.Ensino_Basico
            )
        End Sub

        ''' <summary>
        ''' Constructor with context values.
        ''' </summary>
        ''' <param name="fkCurso">Parameter key of Curso.</param>
        ''' <param name="fkAno">Parameter key of Ano.</param>
        ''' <param name="fkDisciplina">Parameter key of Disciplina.</param>
        ''' <param name="fkGrupoOpcaoDisciplinar">Parameter key of GrupoOpcaoDisciplinar.</param>
        ''' <param name="fkTipoDisciplina">Parameter key of TipoDisciplina.</param>
        ''' <param name="anoLectivo">Parameter anoLectivo.</param>
        Public Sub New(fkCurso As Integer,
                       fkAno As Integer,
                       fkDisciplina As Integer,
                       fkGrupoOpcaoDisciplinar As Integer,
                       fkTipoDisciplina As Integer,
                       anoLectivo As Integer)
            ' Without a module, 0 is passed as FK_Modulo together with Ensino_Basico.
            Me.New(
                fkCurso,
                fkAno,
                fkDisciplina,
                fkGrupoOpcaoDisciplinar,
                fkTipoDisciplina,
                0,
                anoLectivo,
                AppItem.Ensino_Basico
            )
        End Sub

#End Region

#Region "Methodes CRUD"

        ''' <summary>
        ''' Builds a new item (key 0) in the current context with trimmed texts and the plan-wide
        ''' flag, then delegates to the DTO overload. Returns "" on success or the validation
        ''' messages otherwise.
        ''' </summary>
        Public Function AdicionaItem(NumeroOrdem As Integer, Conteudo As String, SubConteudo As String, TotalSumarios As Integer) As String
            Dim dto As DTOPlanificacaoConteudos

            dto = New DTOPlanificacaoConteudos(0,
                                               _fkCurso,
                                               _fkAno,
                                               _fkDisciplina,
                                               _fkGrupoOpcaoDisciplinar,
                                               _fkTipoDisciplina,
                                               _fkModulo,
                                               _anoLectivo,
                                               _aplicacaoOrigem,
                                               NumeroOrdem,
                                               Conteudo.Trim,
                                               SubConteudo.Trim,
                                               TotalSumarios,
                                               _usarNosSumarios)

            Return AdicionaItem(dto)
        End Function

        Public Function AdicionaItem(conteudo As DTOPlanificacaoConteudos) As String
            ' Forcing key 0 makes Gravar create the item as a new row, even when the caller passes
            ' a stored item.
            If Not IsNothing(conteudo) Then conteudo.PK_PlanificacaoConteudos = 0

            ' Called without IgnoraNumero, so a NumeroOrdem already present rejects the add. For
            ' example, adding number 3 when 3 exists returns the repeated-number message.
            Dim validaString = ValidaConteudo(conteudo)

            If Not String.IsNullOrWhiteSpace(validaString) Then Return validaString

            ' The item's own flag is overwritten so it matches the plan-wide setting.
            conteudo.UsarNosSumarios = _usarNosSumarios
            _planificacaoDisciplina.Add(conteudo)
            _inEditMode = True

            Return ""
        End Function

        Public Function RemoveItem(conteudo As DTOPlanificacaoConteudos) As Boolean
            If IsNothing(conteudo) Then Return False

            ' An item with key 0 has no stored row yet. It is matched as the same instance first,
            ' otherwise by NumeroOrdem among unsaved items, and dropped without being queued for
            ' deletion. The instance match keeps the requested item when numbers repeat.
            If conteudo.PK_PlanificacaoConteudos = 0 Then
                Dim dtoTmp = If(_planificacaoDisciplina.FirstOrDefault(Function(x) x Is conteudo),
                                _planificacaoDisciplina.FirstOrDefault(Function(x) x.NumeroOrdem = conteudo.NumeroOrdem AndAlso
                                                                               x.PK_PlanificacaoConteudos = 0))

                If IsNothing(dtoTmp) Then Return False

                _planificacaoDisciplina.Remove(dtoTmp)
                _inEditMode = True
                Return True
            Else
                ' Stored items are matched by key. Items whose key is in the in-use set are
                ' refused and stay in the list.
                Dim dtoTmp = _planificacaoDisciplina.FirstOrDefault(Function(x) x.PK_PlanificacaoConteudos = conteudo.PK_PlanificacaoConteudos)

                If IsNothing(dtoTmp) OrElse Not PodeApagarConteudo(dtoTmp) Then Return False

                _planificacaoDisciplina.Remove(dtoTmp)

                ' Queued so Gravar deletes the row. The item leaves the visible list at once.
                _planificacoesAApagar.Add(dtoTmp)

                _inEditMode = True
                Return True
            End If
        End Function

        Public Function EditaItem(original As DTOPlanificacaoConteudos, editado As DTOPlanificacaoConteudos) As Boolean
            If IsNothing(original) OrElse IsNothing(editado) Then Return False

            Dim dtoTmp As DTOPlanificacaoConteudos

            If original.PK_PlanificacaoConteudos <> 0 Then
                ' Stored items are found by key, so their editable fields may have changed since
                ' the caller read them.
                dtoTmp = _planificacaoDisciplina.FirstOrDefault(Function(x) x.PK_PlanificacaoConteudos = original.PK_PlanificacaoConteudos)
            Else
                ' Unsaved items have no key, so they are matched by all four editable values. If
                ' two unsaved items are identical, the first one found is edited.
                dtoTmp = _planificacaoDisciplina.FirstOrDefault(Function(x) x.NumeroOrdem = original.NumeroOrdem AndAlso
                                                                           x.Conteudo = original.Conteudo AndAlso
                                                                           x.SubConteudo = original.SubConteudo AndAlso
                                                                           x.TotalSumarios = original.TotalSumarios)
            End If

            If IsNothing(dtoTmp) Then Return False

            ' Edited values are not validated here. Repeated numbers, missing contents or zero
            ' units are reported by ValidaPlanificacao when saving.
            dtoTmp.NumeroOrdem = editado.NumeroOrdem
            dtoTmp.Conteudo = editado.Conteudo.Trim
            dtoTmp.SubConteudo = editado.SubConteudo.Trim
            dtoTmp.TotalSumarios = editado.TotalSumarios
            dtoTmp.UsarNosSumarios = _usarNosSumarios

            _inEditMode = True

            Return True
        End Function

        ''' <summary>
        ''' Validation runs first, so nothing is written while any plan rule fails. Messages from
        ''' the create/update and delete steps are accumulated. Reset runs only when both counts
        ''' match, so after a partial failure the working list and deletion queue stay as they were.
        ''' </summary>
        Public Function Gravar(Utilizador As String, IP As String) As String
            Dim resultado As String = ""

            'use this opportunity to validate the planification
            resultado = ValidaPlanificacao()

            If Not String.IsNullOrWhiteSpace(resultado) Then Return resultado

            If _planificacaoDisciplina.Any Then
                ' The service's count is compared with the list size. For example, 5 items with 4
                ' reported gives "(4/5)".
                Dim upd As Integer = PlanificacaoConteudosService.CriaActualizaPlanificacoes(_planificacaoDisciplina, Utilizador, IP)

                ' This log sits inside the non-empty branch, so a flag change on an empty plan is
                ' not logged.
                If _usarNosSumariosInicial <> _usarNosSumarios Then
                    Dim serviceLog = New InovarServices.EnsinoBasico.LogService(Utilizador, IP)

                    serviceLog.SetLog(
                        "Alterou uso de planificação nos sumários",
                        $"Aplicacao: {_aplicacaoOrigem}; AnoLectivo: {_anoLectivo}; FK_Curso: {_fkCurso}; FK_Ano: {_fkAno}; FK_Disciplina: {_fkDisciplina}; FK_GrupoOpcaoDisciplinar: {_fkGrupoOpcaoDisciplinar}; FK_TipoDisciplina: {_fkTipoDisciplina}; FK_Modulo: {_fkModulo}; Mudou estado de {_usarNosSumariosInicial.ToString()} para {_usarNosSumarios.ToString()}",
                        Nothing,
                        ""
                    )
                End If

                If upd <> _planificacaoDisciplina.Count Then
                    resultado &= $"Não actualizou todos os registos ({upd}/{_planificacaoDisciplina.Count})!{Environment.NewLine}"
                End If
            End If

            If _planificacoesAApagar.Any Then
                ' Deletion keys are made distinct before the call. The service object is built
                ' with the user and IP passed to Gravar.
                Dim del As Integer =
                    PlanificacaoConteudosService.ApagaPlanificacoes(
                        Lists.Distinct(_planificacoesAApagar, Function(x) x.PK_PlanificacaoConteudos),
                        InovarServices.EnsinoBasico.UtilService.BuildBySubSonic(Utilizador, IP, 50)
                    )

                If del <> _planificacoesAApagar.Count Then
                    resultado &= $"Não apagou todos os registos ({del}/{_planificacoesAApagar.Count})!{Environment.NewLine}"
                End If
            End If

            If String.IsNullOrWhiteSpace(resultado) Then
                ' Reloading from storage gives new items the keys the service assigned, empties
                ' the deletion queue and makes the current flag the new initial value.
                Reset()

                Return ""
            End If

            Return resultado
        End Function

        ''' <summary>
        ''' An empty plan is valid. Otherwise each failed rule adds one message line. For example,
        ''' items numbered 1, 2, 2 with one empty description produce two messages.
        ''' </summary>
        Public Function ValidaPlanificacao() As String
            Dim resultado As String = ""

            If Not _planificacaoDisciplina.Any Then Return resultado

            'validate if numero de ordem has repeated items
            If _planificacaoDisciplina.GroupBy(Function(x) x.NumeroOrdem).Any(Function(x) x.Count > 1) Then
                resultado &= "Há números de ordem repetidos!" & Environment.NewLine
            End If

            'validate if Sumarios <= 0
            If _planificacaoDisciplina.Any(Function(x) x.TotalSumarios <= 0) Then
                resultado &= "Há conteúdos/sub-conteúdos sem unidades letivas!" & Environment.NewLine
            End If

            'validate if conteudo is empty
            If _planificacaoDisciplina.Any(Function(x) String.IsNullOrWhiteSpace(x.Conteudo)) Then
                resultado &= "Há conteúdos sem descrições!" & Environment.NewLine
            End If

            'validar se está repetido
            If _planificacaoDisciplina.GroupBy(Function(x) x.GetConteudoSubConteudo).Any(Function(x) x.Count > 1) Then
                resultado &= "Há conteúdos/sub-conteúdos duplicados!" & Environment.NewLine
            End If

            ' Catches items whose context fields differ from this view model's context, such as
            ' items passed to the DTO overload of AdicionaItem from another discipline or year.
            If _planificacaoDisciplina.Any(Function(x) x.FK_Curso <> _fkCurso OrElse
                                                       x.FK_Ano <> _fkAno OrElse
                                                       x.FK_Disciplina <> _fkDisciplina OrElse
                                                       x.FK_GrupoOpcaoDisciplinar <> _fkGrupoOpcaoDisciplinar OrElse
                                                       x.FK_TipoDisciplina <> _fkTipoDisciplina OrElse
                                                       x.FK_Modulo <> _fkModulo OrElse
                                                       x.AnoLectivo <> _anoLectivo OrElse
                                                       x.AplicacaoOrigem <> _aplicacaoOrigem) Then
                resultado &= "Há conteúdos que não são para esta disciplina!"
            End If

            Return resultado
        End Function

        ''' <summary>
        ''' Checks one candidate against the current list. IgnoraNumero skips the NumeroOrdem
        ''' uniqueness rule, since an item that is already in the list would match its own number.
        ''' </summary>
        Public Function ValidaConteudo(conteudo As DTOPlanificacaoConteudos, Optional IgnoraNumero As Boolean = False) As String
            Dim resultado As String = ""

            If String.IsNullOrWhiteSpace(conteudo.Conteudo) Then
                resultado &= $"O conteúdo não está preenchido!{Environment.NewLine}"
            End If

            If conteudo.TotalSumarios <= 0 Then
                resultado &= $"Falta indicar o número de tempos letivos!{Environment.NewLine}"
            End If

            If Not IgnoraNumero AndAlso _planificacaoDisciplina.Any(Function(x) x.NumeroOrdem = conteudo.NumeroOrdem) Then
                resultado &= $"O número de ordem já existe!{Environment.NewLine}"
            End If

            ' Each context field plus the school year and origin must equal the view model's
            ' values. Any single difference adds the message.
            If conteudo.FK_Curso <> _fkCurso OrElse
                conteudo.FK_Ano <> _fkAno OrElse
                conteudo.FK_Disciplina <> _fkDisciplina OrElse
                conteudo.FK_GrupoOpcaoDisciplinar <> _fkGrupoOpcaoDisciplinar OrElse
                conteudo.FK_TipoDisciplina <> _fkTipoDisciplina OrElse
                conteudo.FK_Modulo <> _fkModulo OrElse
                conteudo.AnoLectivo <> _anoLectivo OrElse
                conteudo.AplicacaoOrigem <> _aplicacaoOrigem Then
                resultado &= "O conteúdo não é para esta disciplina!"
            End If

            Return resultado
        End Function

#End Region

#Region "Methodes Aux"

        Public Function PodeApagarConteudo(conteudo As DTOPlanificacaoConteudos) As Boolean
            ' A missing item is reported as deletable, because nothing blocks it.
            If IsNothing(conteudo) Then Return True

            Return PodeApagarConteudo(conteudo.PK_PlanificacaoConteudos)
        End Function

        Public Function PodeApagarConteudo(pk As Integer) As Boolean
            ' The answer is based on the keys loaded at the last Reset, not on a fresh query.
            Return Not _lPksComSumarios.Contains(pk)
        End Function

        ''' <summary>
        ''' Returns -1 if the plan has edits, items or queued deletions, so existing work is never
        ''' overwritten, or if saving the copy fails, leaving the copied items unsaved and dirty.
        ''' Returns 0 if the previous year has no plan. Otherwise it returns the item
        ''' count after saving. The source year is _anoLectivo - 1, so year 5 copies from year 4.
        ''' </summary>
        Public Function CopiaDoAnoLectivoPassado(Utilizador As String, IP As String) As Integer
            If _inEditMode OrElse _planificacaoDisciplina.Any OrElse _planificacoesAApagar.Any Then Return -1

            Dim planificacaoAnoPassado As IEnumerable(Of DTOPlanificacaoConteudos) =
                PlanificacaoConteudosService.DaPlanificacaoDisciplina(
                    _fkCurso,
                    _fkAno,
                    _fkDisciplina,
                    _fkGrupoOpcaoDisciplinar,
                    _fkTipoDisciplina,
                    _fkModulo,
                    _anoLectivo - 1,
                    _aplicacaoOrigem
                )

            If planificacaoAnoPassado.Any Then
                For Each dto In planificacaoAnoPassado.OrderBy(Function(x) x.NumeroOrdem)
                    ' Cloning leaves the previous year's objects untouched. Key 0 and the current
                    ' year turn each clone into a new row for this year, and the other context
                    ' fields already match from the query.
                    Dim dtoClone As DTOPlanificacaoConteudos = dto.DeepClone()

                    dtoClone.PK_PlanificacaoConteudos = 0
                    dtoClone.AnoLectivo = _anoLectivo

                    _planificacaoDisciplina.Add(dtoClone)
                Next

                ' If validation or the save fails, the copied items stay in memory marked as
                ' unsaved and -1 is returned.
                Dim erroGravar As String = Gravar(Utilizador, IP)

                If Not String.IsNullOrWhiteSpace(erroGravar) Then
                    _inEditMode = True
                    Return -1
                End If

                ' Gravar's Reset has reloaded the list, so this is the stored count for the
                ' current year.
                Return _planificacaoDisciplina.Count
            End If

            Return 0
        End Function

        ''' <summary>
        ''' Discards unsaved edits and queued deletions, then reloads everything from the service
        ''' for the current context.
        ''' </summary>
        Public Sub Reset()
            _inEditMode = False
            _planificacaoDisciplina =
                PlanificacaoConteudosService.DaPlanificacaoDisciplina(
                    _fkCurso,
                    _fkAno,
                    _fkDisciplina,
                    _fkGrupoOpcaoDisciplinar,
                    _fkTipoDisciplina,
                    _fkModulo,
                    _anoLectivo,
                    _aplicacaoOrigem
                ).ToList

            _planificacoesAApagar = New List(Of DTOPlanificacaoConteudos)

            ' Only keys of the just-loaded items are checked. New items with key 0 later pass
            ' PodeApagarConteudo unless 0 itself is reported.
            _lPksComSumarios = PlanificacaoConteudosService.DaListaPksPlanificacaoEmUso(Lists.Distinct(_planificacaoDisciplina, Function(x) x.PK_PlanificacaoConteudos))

            ' An empty plan defaults to True. Otherwise the service decides from the loaded items,
            ' and the current value starts equal to it.
            _usarNosSumariosInicial = Not _planificacaoDisciplina.Any OrElse PlanificacaoConteudosService.VerificaSeDeveUsarPlanificacao(_planificacaoDisciplina)
            _usarNosSumarios = _usarNosSumariosInicial
        End Sub

        Public Function ExportarParaExcel() As Byte()
            ' Returns Nothing while there are unsaved changes, so the file always reflects the
            ' stored plan.
            If IsDirty Then Return Nothing

            Dim _sizeCol As Short = 64
            Dim _dtHorizontalAlign As i9.ExcelManager.HorizontalAlignment = i9.ExcelManager.HorizontalAlignment.Center

            Using _prettyXLSX As New i9.ExcelManager.PrettyXLSX

                ' Writes one sheet with a header row and then one row per item ordered by
                ' NumeroOrdem. Every cell uses the same width and centred alignment.
                Call _prettyXLSX.CreatSingleShet("Planificacao")

                'Cabeçalho
                Call _prettyXLSX.AddRow(DTOPlanificacaoConteudos.ToExcelHeaders.Select(Function(x) New i9.ExcelManager.PrettyXLSX.Cell(x, 1, _sizeCol, _dtHorizontalAlign)).ToArray, 10, 0)

                'Linhas
                For Each dto In _planificacaoDisciplina.OrderBy(Function(x) x.NumeroOrdem)
                    Call _prettyXLSX.AddRow(dto.ToExcelRow.Select(Function(x) New i9.ExcelManager.PrettyXLSX.Cell(x, 1, _sizeCol, _dtHorizontalAlign)).ToArray, 10, 0)
                Next

                ' The workbook is serialized before the Using block disposes it.
                Return _prettyXLSX.AsByteArray()
            End Using
        End Function

#End Region
    End Class

End Namespace
