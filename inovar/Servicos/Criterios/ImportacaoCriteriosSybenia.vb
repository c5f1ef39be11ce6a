Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Shared

Namespace InovarServices

    ''' <summary>
    ''' The competences criteria of a professional course offer (AppItem.ProfissionalPorModulo) as a spreadsheet: a
    ''' template with a line per learning objective of each subject's module and domain (subject, module, domain, the
    ''' domain's weight, the objective, its weight in the final grade), and the import of a filled one.
    ''' </summary>
    Public Class ImportacaoCriteriosSybenia

        ''' <summary>
        ''' The subjects that GetStructure lays out. Only the ordering fields, the name and the
        ''' subject and option-group ids are read here.
        ''' </summary>
        Public Class Disciplina
            Public Property IDAno As Integer
            Public Property Ano As String = ""
            Public Property OrdemAno As Integer
            Public Property IDDisciplina As Integer
            Public Property Disciplina As String = ""
            Public Property OrdemDisciplina As Integer
            Public Property IDGrupoOpcaoDisciplinar As Integer
            Public Property IDTipoDisciplina As Integer
        End Class

        ''' <summary>
        ''' These are the template's headers. ImportarCenas treats a line whose first two cells
        ''' equal the first two headers as the header and skips it.
        ''' </summary>
        Public Shared ReadOnly Colunas As String() = {"Disciplina", "Módulo", "Domínio", "Peso do domínio (%)", "Objetivo de aprendizagem", "Peso na nota final (%)"}

        ''' <summary>
        ''' Both GetStructure and ImportarCenas pass this value to the criteria service, so the
        ''' template and the import read the same set of criteria.
        ''' </summary>
        Private Const SemOrganizacao As Integer = -999999

        ''' <summary>
        ''' The template of the subjects' modules (soDoAnoLetivo: those of the school year's class): for each domain of
        ''' the offer, its saved objectives, then nLinhas lines for new ones.
        ''' </summary>
        Public Shared Function GetStructure(disciplinas As List(Of Disciplina), oferta As Integer, soDoAnoLetivo As Boolean, anoLetivo As Integer, nLinhas As Integer) As DataTable
            Dim dt As New DataTable("Critérios")
            For Each c In Colunas
                dt.Columns.Add(c, GetType(Object))
            Next
            ' The offer's criteria are read once. Each module's entry is then looked up in them by
            ' subject and module.
            Dim criterios = Semestres.Criterios.Service.Get(oferta, 0, SemOrganizacao, AppItem.ProfissionalPorModulo)
            ' Lines are ordered by the year's order and then by the subject's order.
            For Each d In disciplinas.OrderBy(Function(x) x.OrdemAno).ThenBy(Function(x) x.OrdemDisciplina)
                Dim disciplina = d
                For Each m In GLOBAL_.Profissional.ProfissionalCursoService.GetListaModulosProfissional(oferta, d.IDDisciplina, d.IDGrupoOpcaoDisciplinar, soDoAnoLetivo, anoLetivo, False, False)
                    Dim modulo = m
                    Dim criterio = criterios.FirstOrDefault(Function(x) x.IDDisciplina = disciplina.IDDisciplina AndAlso x.IDModulo = modulo.Pk_ModuloCurricular)
                    ' A module that has no saved criterion gets no lines in the template.
                    If criterio Is Nothing Then Continue For
                    For Each dom In criterio.Dominios
                        ' A zero weight is written as a blank cell. On import, a blank weight
                        ' keeps the saved weight, which is 0 here.
                        Dim peso As Object = If(dom.Peso = 0, Nothing, CObj(dom.Peso))
                        For Each i In dom.Instrumentos
                            ' The objective's weight is its period-1 weight, passed through the
                            ' domain's conversion and rounded to 2 decimals.
                            dt.Rows.Add(d.Disciplina, m.Codigo & " » " & m.Designacao, dom.Dominio, peso, i.Instrumento,
                                        CDbl(Math.Round(dom.ConverteValorParaBasePesoDominio(i.Pesos.FirstOrDefault(Function(p) p.Periodo = 1)), 2)))
                        Next
                        ' The blank lines repeat the subject, module, domain and weight, so a
                        ' filled line can be imported without the user typing them.
                        For n = 1 To nLinhas
                            dt.Rows.Add(d.Disciplina, m.Codigo & " » " & m.Designacao, dom.Dominio, peso, Nothing, Nothing)
                        Next
                    Next
                Next
            Next
            Return dt
        End Function

        ''' <summary>
        ''' Imports a filled template (six text columns; its header line and blank lines are skipped): each module's
        ''' domain found in it takes the domain's weight given and, when it lists objectives, those objectives in place of
        ''' its own. Returns what is wrong, line by line, or that there is nothing to import ("" when imported); nothing is
        ''' imported then.
        ''' </summary>
        Public Shared Function ImportarCenas(oferta As Integer, dt As DataTable, anoLetivo As Integer) As String
            Dim criterios = Semestres.Criterios.Service.Get(oferta, 0, SemOrganizacao, AppItem.ProfissionalPorModulo)
            Dim dominios = New Profissional.DominiosService().GetDominios(oferta)
            Dim modulos As New Dictionary(Of Integer, List(Of InovarProfissionalDAL.DAL.ModuloCurricular))
            Dim erros As New List(Of String)
            Dim linhas As New List(Of Tuple(Of DominiosCriteriosAvaliacaoSemestres, Double?, String, Double, AnosCriteriosAvaliacaoSemestres, Integer, String))

            ' The first pass only validates and collects lines. Nothing is changed until every
            ' line has passed.
            For n = 0 To dt.Rows.Count - 1
                Dim r = dt.Rows(n)
                ' Cells are read as trimmed text. Columns past the table's width read as empty.
                Dim c = Enumerable.Range(0, 6).Select(Function(i) If(i < dt.Columns.Count, Convert.ToString(r(i)).Trim(), "")).ToArray()
                If c.All(Function(x) x = "") OrElse (c(0) = Colunas(0) AndAlso c(1) = Colunas(1)) Then Continue For
                Dim linha = "Linha " & (n + 1) & ": "
                ' The subject is matched by name, ignoring case, against the offer's criteria, and
                ' the first match is used.
                Dim disciplina = criterios.FirstOrDefault(Function(x) String.Equals(x.Disciplina, c(0), StringComparison.CurrentCultureIgnoreCase))
                If disciplina Is Nothing Then erros.Add(linha & "a disciplina '" & c(0) & "' não é da oferta.") : Continue For
                ' Each subject's modules are fetched once and cached for its later lines.
                If Not modulos.ContainsKey(disciplina.IDDisciplina) Then
                    modulos(disciplina.IDDisciplina) = GLOBAL_.Profissional.ProfissionalCursoService.GetListaModulosProfissional(oferta, disciplina.IDDisciplina, 0, False, anoLetivo, True, True)
                End If
                ' Only the text before " » " is compared, so both "M1 » Name" and plain "M1" match
                ' module M1.
                Dim codigo = c(1).Split({" » "}, StringSplitOptions.None)(0).Trim()
                Dim modulo = modulos(disciplina.IDDisciplina).FirstOrDefault(Function(x) String.Equals(x.Codigo, codigo, StringComparison.CurrentCultureIgnoreCase))
                If modulo Is Nothing Then erros.Add(linha & "o módulo '" & c(1) & "' não é de " & disciplina.Disciplina & ".") : Continue For
                ' A domain matches by its description or by its abbreviation. An empty
                ' abbreviation never matches.
                Dim dominio = dominios.FirstOrDefault(Function(x) String.Equals(x.Descricao, c(2), StringComparison.CurrentCultureIgnoreCase) OrElse
                                                                  (x.Abreviatura <> "" AndAlso String.Equals(x.Abreviatura, c(2), StringComparison.CurrentCultureIgnoreCase)))
                If dominio Is Nothing Then erros.Add(linha & "o domínio '" & c(2) & "' não é da oferta.") : Continue For
                ' A blank weight gives Nothing and is allowed. A non-blank weight that is not a
                ' number from 0 to 100 is reported.
                Dim pesoDominio = Numero(c(3)), pesoObjetivo = Numero(c(5))
                If c(3) <> "" AndAlso Not pesoDominio.HasValue Then erros.Add(linha & "o peso do domínio tem que ser um número de 0 a 100.") : Continue For
                If c(5) <> "" AndAlso Not pesoObjetivo.HasValue Then erros.Add(linha & "o peso do objetivo tem que ser um número de 0 a 100.") : Continue For
                Dim criterio = criterios.First(Function(x) x.IDDisciplina = disciplina.IDDisciplina AndAlso x.IDModulo = modulo.Pk_ModuloCurricular)
                ' Item1 is the domain entry. Item2 is the given domain weight or Nothing. Item3 is
                ' the objective text. Item4 is the objective weight, with blank read as 0. Item5
                ' is the criterion. Item6 is the line number. Item7 is the module code.
                linhas.Add(Tuple.Create(criterio.Dominios.First(Function(x) x.IDDominio = dominio.Pk_DominiosParaCriteriosProfissional), pesoDominio, c(4), If(pesoObjetivo, 0), criterio, n + 1, modulo.Codigo))
            Next

            ' Lines are checked per domain entry, so lines of the same domain in one module are
            ' checked together.
            For Each g In linhas.GroupBy(Function(x) x.Item1)
                Dim dominio = g.Key
                ' The last weight given for the domain wins, otherwise the saved weight is kept.
                ' For example, lines giving 40 and then 50 yield 50.
                Dim peso = If(g.LastOrDefault(Function(x) x.Item2.HasValue)?.Item2, dominio.Peso)
                Dim objetivos = g.Where(Function(x) x.Item3 <> "").ToList()
                Dim nome = If(objetivos.Count > 1, "Linhas ", "Linha ") & String.Join(", ", objetivos.Select(Function(x) x.Item6)) & ": " & g.First().Item5.Disciplina & " » " & g.First().Item7 & " » " & dominio.Dominio & ": "
                If objetivos.Count > 0 AndAlso peso = 0 Then
                    erros.Add(nome & "tem que introduzir o peso do domínio.")
                ElseIf Math.Round(objetivos.Sum(Function(x) x.Item4), 2)  > Math.Round(peso, 2) Then
                    erros.Add(nome & "o somatório do peso dos objetivos não pode ultrapassar o peso do domínio.")
                End If
            Next
            ' Any error stops the import before anything is changed.
            If erros.Count > 0 Then Return String.Join(Environment.NewLine, erros)
            If linhas.Count = 0 Then Return "O ficheiro não tem critérios para importar."

            ' This applies the same weight rule as the check. A domain whose lines list no
            ' objectives only takes the new weight and keeps its instruments.
            For Each g In linhas.GroupBy(Function(x) x.Item1)
                Dim dominio = g.Key
                dominio.Peso = If(g.LastOrDefault(Function(x) x.Item2.HasValue)?.Item2, dominio.Peso)
                Dim objetivos = g.Where(Function(x) x.Item3 <> "").ToList()
                If objetivos.Count = 0 Then Continue For
                ' The listed objectives replace the domain's instruments. Each one is stored as a
                ' share of the domain's weight for period 1: an objective of 10 in a domain of 40
                ' gives 10 / 40 × 100 = 25. The check above ensures the weight is not 0 when
                ' objectives exist.
                dominio.Instrumentos = objetivos.Select(Function(x) New InstrumentosCriteriosSemestre With {
                    .Instrumento = x.Item3,
                    .Pesos = New List(Of PesoIntrumentoPeridoSemestre) From {New PesoIntrumentoPeridoSemestre With {.Periodo = 1, .Peso = CDec(x.Item4) / CDec(dominio.Peso) * 100}}}).ToList()
            Next
            ' Each criterion touched by the file is saved once, along with all its changed
            ' domains.
            Semestres.Criterios.Service.Save(linhas.Select(Function(x) x.Item5).Distinct(), Utils.ConstroiNomeUtilizadorParaLOGS())
            Return ""
        End Function

        ''' <summary>A weight from 0 to 100 written with a decimal comma or point; Nothing when blank or not such a number.</summary>
        Private Shared Function Numero(texto As String) As Double?
            Dim v As Double
            ' A comma is turned into a point, so "12,5" gives 12.5. A blank cell fails to parse,
            ' and a value outside 0 to 100 gives Nothing.
            If Not Double.TryParse(texto.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) OrElse v < 0 OrElse v > 100 Then Return Nothing
            Return v
        End Function

    End Class

End Namespace
