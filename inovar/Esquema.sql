-- The program's database (SQLite). Applied once, when the database file is new.

CREATE TABLE Escola (
    PK_Escola INTEGER PRIMARY KEY,
    Nome TEXT NOT NULL,
    Acores INTEGER NOT NULL DEFAULT 0,
    Privada INTEGER NOT NULL DEFAULT 0,
    TemProfissional INTEGER NOT NULL DEFAULT 1
);

-- A school year is named by the year it starts in: 2026 is 2026/2027.
CREATE TABLE AnoLectivo (
    PK_AnoLectivo INTEGER PRIMARY KEY,
    Texto TEXT NOT NULL,
    Inicio TEXT NOT NULL,
    Fim TEXT NOT NULL
);

-- Tipos lists the NivelEnsino kinds (InovarServices.EnsinoBasico.NivelEnsino) that the level belongs to.
CREATE TABLE NivelEnsino (
    PK_NivelEnsino INTEGER PRIMARY KEY,
    Designacao TEXT NOT NULL,
    CEF INTEGER NOT NULL DEFAULT 0,
    Vocacional INTEGER NOT NULL DEFAULT 0,
    Profij INTEGER NOT NULL DEFAULT 0,
    Licenciatura INTEGER NOT NULL DEFAULT 0,
    TipoCEF TEXT,
    Acores INTEGER NOT NULL DEFAULT 0,
    Tipos TEXT NOT NULL DEFAULT ''
);

CREATE TABLE Professor (
    PK_Professor INTEGER PRIMARY KEY AUTOINCREMENT,
    Nome TEXT NOT NULL,
    Username TEXT UNIQUE
);

CREATE TABLE Curso (
    PK_Curso INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    Nome TEXT NOT NULL,
    DecretoLei TEXT NOT NULL DEFAULT '',
    Codigo_Interno INTEGER NOT NULL DEFAULT 0,
    AnoLectivoInicio INTEGER NOT NULL DEFAULT 0,
    AnoLectivoFim INTEGER NOT NULL DEFAULT 0,
    CursoOficial INTEGER NOT NULL DEFAULT 0,
    Activo INTEGER NOT NULL DEFAULT 1
);

-- Secondary course codes (Codigo_Interno) of the artistic courses.
CREATE TABLE CursoArtistico (Codigo_Interno INTEGER PRIMARY KEY);

CREATE TABLE DiretorCurso (
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    FK_Professor INTEGER NOT NULL REFERENCES Professor,
    AnoLectivo INTEGER NOT NULL,
    PRIMARY KEY (FK_Curso, AnoLectivo)
);

-- A professional course offer runs three school years, one class each.
CREATE TABLE OfertaCurso (
    PK_OfertaCurso INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    NumeroOfertaCurso INTEGER NOT NULL DEFAULT 1
);

-- Ano is the class's curricular year: 1 to 3, or 10 to 12 (ConfiguracaoProfissional.AnoCurricular123).
CREATE TABLE Turma (
    PK_Turma INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    FK_OfertaCurso INTEGER REFERENCES OfertaCurso,
    AnoLectivo INTEGER NOT NULL REFERENCES AnoLectivo,
    Ano INTEGER NOT NULL DEFAULT 0,
    Nome TEXT NOT NULL
);

CREATE TABLE DirectorTurma (
    FK_Turma INTEGER NOT NULL PRIMARY KEY REFERENCES Turma,
    FK_Professor INTEGER NOT NULL REFERENCES Professor
);

CREATE TABLE Aluno (
    PK_Aluno INTEGER PRIMARY KEY AUTOINCREMENT,
    Nome TEXT NOT NULL
);

CREATE TABLE Matricula (
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    FK_Turma INTEGER NOT NULL REFERENCES Turma,
    PRIMARY KEY (FK_Aluno, FK_Turma)
);

CREATE TABLE ConfiguracaoProfissional (
    Fk_Escola INTEGER PRIMARY KEY REFERENCES Escola,
    AnoCurricular123 INTEGER NOT NULL DEFAULT 1,
    DCPodeMexerAreaAdministrativa INTEGER NOT NULL DEFAULT 1,
    LogUtilizadorIP INTEGER NOT NULL DEFAULT 0
);

-- Rights per profile on each screen (Grupo, Janela = NomeDescritivo; Janela '*' is every screen of the group).
CREATE TABLE AcessoJanela (
    Perfil TEXT NOT NULL,
    Grupo TEXT NOT NULL,
    Janela TEXT NOT NULL,
    PCriar INTEGER NOT NULL DEFAULT 0,
    PEditar INTEGER NOT NULL DEFAULT 0,
    PApagar INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (Perfil, Grupo, Janela)
);

INSERT INTO Escola (PK_Escola, Nome) VALUES (1, 'Escola');
INSERT INTO ConfiguracaoProfissional (Fk_Escola) VALUES (1);

INSERT INTO AnoLectivo VALUES
    (2023, '2023/2024', '2023-09-01', '2024-08-31'),
    (2024, '2024/2025', '2024-09-01', '2025-08-31'),
    (2025, '2025/2026', '2025-09-01', '2026-08-31'),
    (2026, '2026/2027', '2026-09-01', '2027-08-31'),
    (2027, '2027/2028', '2027-09-01', '2028-08-31'),
    (2028, '2028/2029', '2028-09-01', '2029-08-31');

INSERT INTO NivelEnsino (PK_NivelEnsino, Designacao, CEF, Vocacional, Profij, Licenciatura, TipoCEF, Tipos) VALUES
    (1, 'Pré-Escolar', 0, 0, 0, 0, NULL, 'Regular'),
    (2, '1.º Ciclo', 0, 0, 0, 0, NULL, 'Regular'),
    (3, '2.º Ciclo', 0, 0, 0, 0, NULL, 'Regular'),
    (4, '3.º Ciclo', 0, 0, 0, 0, NULL, 'Regular'),
    (5, 'Secundário', 0, 0, 0, 0, NULL, 'Secundario'),
    (16, 'CEF - Tipo 2', 1, 0, 0, 0, 'Tipo 2', 'CEF,Ensino_CEF'),
    (17, 'CEF - Tipo 5', 1, 0, 0, 0, 'Tipo 5', 'CEF,Ensino_CEF'),
    (27, 'CEF - Tipo 6', 1, 0, 0, 0, 'Tipo 6', 'CEF,Ensino_CEF'),
    (30, 'Vocacional Básico', 0, 1, 0, 0, NULL, 'Vocacional'),
    (31, 'Vocacional Secundário', 0, 1, 0, 0, NULL, 'Vocacional'),
    (35, 'PROFIJ', 0, 0, 1, 0, NULL, 'Formacao'),
    (39, 'Cursos Livres', 0, 0, 0, 0, NULL, 'CursosLivres,NAO_APLICAVEL'),
    (43, 'Ensino Superior - Licenciatura', 0, 0, 0, 1, NULL, 'ENSINO_SUPERIOR'),
    (46, 'Ensino Profissional', 0, 0, 0, 0, NULL, 'PreUniversitario,Ensino_Profissional');

INSERT INTO AcessoJanela (Perfil, Grupo, Janela, PCriar, PEditar, PApagar) VALUES
    ('Servicos', 'Área Administrativa - Cursos', '*', 1, 1, 1);

-- Class characterisation: the configuration lines of each course's class characterisation.
CREATE TABLE CaracterizacaoLinha (
    PK_Linha INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    AnoLectivo INTEGER NOT NULL,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    Ordem INTEGER NOT NULL,
    Descricao TEXT NOT NULL
);
-- Instrumentos de avaliação (issue 13)

-- The levels that assessment instruments apply to. Each covers the teaching levels (NivelEnsino) listed in
-- NivelInstrumentoNivelEnsino; NotasZeroVinte: its mentions use the 0-20 scale (else 0-100); AnoInicio..AnoFim:
-- the curricular years it covers.
CREATE TABLE NivelInstrumento (
    Codigo INTEGER PRIMARY KEY,
    Descricao TEXT NOT NULL,
    Ordem INTEGER NOT NULL,
    NotasZeroVinte INTEGER NOT NULL DEFAULT 0,
    AnoInicio INTEGER,
    AnoFim INTEGER
);

CREATE TABLE NivelInstrumentoNivelEnsino (
    FK_NivelInstrumento INTEGER NOT NULL REFERENCES NivelInstrumento,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    PRIMARY KEY (FK_NivelInstrumento, FK_NivelEnsino)
);

-- A school year's assessment instruments. Inovar marks the program's own (the defaults): their name is fixed.
-- Utilizador and IP: who wrote the row last.
CREATE TABLE InstrumentoAvaliacao (
    CodigoInstrumento INTEGER PRIMARY KEY AUTOINCREMENT,
    AnoLectivo INTEGER NOT NULL,
    Nome TEXT NOT NULL,
    Ativo INTEGER NOT NULL DEFAULT 1,
    Inovar INTEGER NOT NULL DEFAULT 0,
    Utilizador TEXT,
    IP TEXT
);

-- The levels (NivelInstrumento.Codigo) each instrument applies to.
CREATE TABLE InstrumentoAvaliacaoNivel (
    FK_Instrumento INTEGER NOT NULL REFERENCES InstrumentoAvaliacao ON DELETE CASCADE,
    Nivel INTEGER NOT NULL,
    PRIMARY KEY (FK_Instrumento, Nivel)
);

-- Whether marks of instruments may be recorded for past periods of the school year.
CREATE TABLE UtilizacaoInstrumentosAvaliacao (
    AnoLectivo INTEGER PRIMARY KEY,
    PodeAlterarPeriodosAnteriores INTEGER NOT NULL
);

-- The qualitative mentions of a level of instruments: the marks from Inicio to Fim (0-20 or 0-100) read as Valor.
CREATE TABLE MencaoInstrumentoAvaliacao (
    PK_Mencao INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_NivelInstrumento INTEGER NOT NULL REFERENCES NivelInstrumento,
    Valor TEXT NOT NULL,
    Descricao TEXT NOT NULL,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Positiva INTEGER NOT NULL DEFAULT 0,
    Inicio TEXT,
    Fim TEXT,
    Utilizador TEXT,
    IP TEXT
);

-- The teachers' markings of instruments (a test for a class and subject on a day), which the teachers' module
-- enters; Instrumento is the instrument's name as marked.
CREATE TABLE MarcacaoInstrumentoAvaliacao (
    PK_Marcacao INTEGER PRIMARY KEY AUTOINCREMENT,
    AnoLectivo INTEGER NOT NULL,
    CodigoInstrumento INTEGER NOT NULL,
    Instrumento TEXT NOT NULL,
    FK_Professor INTEGER NOT NULL REFERENCES Professor,
    FK_Turma INTEGER NOT NULL REFERENCES Turma,
    Disciplina TEXT NOT NULL,
    Data TEXT
);

-- The instrument rows of the assessment criteria (Semestres.Criterios): the criteria areas fill this table and add
-- the columns they need; the instruments' screen only asks whether an instrument is used and renames it here.
CREATE TABLE InstrumentosCriteriosSemestre (
    PK_InstrumentoCriterio INTEGER PRIMARY KEY AUTOINCREMENT,
    AnoLetivo INTEGER NOT NULL,
    CodigoIntrumento TEXT NOT NULL,
    Instrumento TEXT NOT NULL
);

INSERT INTO NivelInstrumento (Codigo, Descricao, Ordem, NotasZeroVinte, AnoInicio, AnoFim) VALUES
    (1, 'Pré-Escolar', 1, 0, NULL, NULL),
    (2, '1.º Ciclo', 2, 0, 1, 4),
    (3, '2.º Ciclo', 3, 0, 5, 6),
    (4, '3.º Ciclo', 4, 0, 7, 9),
    (5, 'Secundário', 5, 1, 10, 12),
    (46, 'Profissional', 6, 1, NULL, NULL);

-- CEF type 2 and basic vocational courses end in the 3rd cycle; CEF types 5 and 6 and secondary vocational ones
-- in secondary education.
INSERT INTO NivelInstrumentoNivelEnsino (FK_NivelInstrumento, FK_NivelEnsino) VALUES
    (1, 1), (2, 2), (3, 3), (4, 4), (4, 16), (4, 30), (5, 5), (5, 17), (5, 27), (5, 31), (46, 46);

-- Profissional: the curriculum matrix of the professional courses, their modules and UFCD units, and each
-- class's modules (hours, state). Area B.

-- A professional course's referential (the UFCD catalogue's reference and area), whether it is organised by
-- units of competence (UC), and the official course a school's own version was made from.
CREATE TABLE ProfCurso (
    FK_Curso INTEGER PRIMARY KEY REFERENCES Curso,
    CodigoReferencia TEXT NOT NULL DEFAULT '',
    CodigoArea TEXT NOT NULL DEFAULT '',
    Area TEXT NOT NULL DEFAULT '',
    Referencial TEXT NOT NULL DEFAULT '',
    OfertaUC INTEGER NOT NULL DEFAULT 0,
    FK_CursoOficial INTEGER REFERENCES Curso
);

CREATE TABLE ProfComponenteFormacao (
    PK_ComponenteFormacao INTEGER PRIMARY KEY,
    Nome TEXT NOT NULL
);

-- The professional subjects. CodigoInterno marks the official ones (1 to 5); FK_Curso a subject a school named
-- for its own version of a course.
CREATE TABLE ProfDisciplina (
    PK_Disciplina INTEGER PRIMARY KEY AUTOINCREMENT,
    Nome TEXT NOT NULL,
    Sigla TEXT NOT NULL DEFAULT '',
    CodigoInterno TEXT NOT NULL DEFAULT '',
    FK_Curso INTEGER REFERENCES Curso
);

-- A course's subjects: component, reference hours (HorasFixas), order; Activo 0 is a subject removed.
CREATE TABLE ProfMatrizCurricular (
    PK_MatrizCurricular INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    FK_Disciplina INTEGER NOT NULL REFERENCES ProfDisciplina,
    FK_ComponenteFormacao INTEGER NOT NULL DEFAULT 1 REFERENCES ProfComponenteFormacao,
    HorasFixas REAL NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Activo INTEGER NOT NULL DEFAULT 1
);

-- The UFCD/UC catalogue (DoTipoUC: a unit of competence), by referential and area.
CREATE TABLE ProfUFCD (
    PK_UFCD INTEGER PRIMARY KEY AUTOINCREMENT,
    Codigo TEXT NOT NULL,
    Descricao TEXT NOT NULL,
    CargaHoraria REAL NOT NULL DEFAULT 0,
    PontosCredito REAL NOT NULL DEFAULT 0,
    CodigoReferencia TEXT NOT NULL DEFAULT '',
    CodigoArea TEXT NOT NULL DEFAULT '',
    Area TEXT NOT NULL DEFAULT '',
    Referencial TEXT NOT NULL DEFAULT '',
    Nivel TEXT NOT NULL DEFAULT '',
    NivelQNQ TEXT NOT NULL DEFAULT '',
    Componente TEXT NOT NULL DEFAULT '',
    Versao TEXT NOT NULL DEFAULT '',
    Ordem INTEGER NOT NULL DEFAULT 0,
    CriadaManualmente INTEGER NOT NULL DEFAULT 0,
    DoTipoUC INTEGER NOT NULL DEFAULT 0
);

-- The modules and UFCD of the subjects. Origem < 0 is the catalogue's UFCD -Origem. Organizacao 'P' or 'S': a PLNM
-- module of the schools organised by periods or by semesters.
CREATE TABLE ProfModulo (
    PK_Modulo INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Disciplina INTEGER REFERENCES ProfDisciplina,
    Numero INTEGER NOT NULL DEFAULT 0,
    Codigo TEXT NOT NULL,
    Designacao TEXT NOT NULL,
    CargaHoraria REAL NOT NULL DEFAULT 0,
    Origem INTEGER NOT NULL DEFAULT 0,
    AnoLetivoInicio INTEGER NOT NULL DEFAULT 0,
    AnoLetivoFim INTEGER NOT NULL DEFAULT 0,
    Organizacao TEXT,
    Inativo INTEGER NOT NULL DEFAULT 0
);

-- A subject's modules in a course, by their number there.
CREATE TABLE ProfMatrizModulo (
    FK_MatrizCurricular INTEGER NOT NULL REFERENCES ProfMatrizCurricular,
    FK_Modulo INTEGER NOT NULL REFERENCES ProfModulo,
    Numero INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (FK_MatrizCurricular, FK_Modulo)
);

-- The UFCD of a course's referential offered to each subject; EmUso: the subject uses it.
CREATE TABLE ProfCursoUFCD (
    FK_MatrizCurricular INTEGER NOT NULL REFERENCES ProfMatrizCurricular,
    FK_UFCD INTEGER NOT NULL REFERENCES ProfUFCD,
    EmUso INTEGER NOT NULL DEFAULT 0,
    Versao TEXT NOT NULL DEFAULT '',
    PRIMARY KEY (FK_MatrizCurricular, FK_UFCD)
);

-- The subjects a class follows (its curricular offer), and each one's modules in the class: order, hours and
-- lesson periods (tempos), precedence, whether it counts in the subject's average, and the date it was
-- marked finished.
CREATE TABLE ProfOfertaCurricular (
    PK_OfertaCurricular INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Turma INTEGER NOT NULL REFERENCES Turma,
    FK_MatrizCurricular INTEGER NOT NULL REFERENCES ProfMatrizCurricular,
    UNIQUE (FK_Turma, FK_MatrizCurricular)
);

CREATE TABLE ProfDistribuicaoModulo (
    PK_DistribuicaoModulo INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_OfertaCurricular INTEGER NOT NULL REFERENCES ProfOfertaCurricular,
    FK_Modulo INTEGER NOT NULL REFERENCES ProfModulo,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Horas REAL NOT NULL DEFAULT 0,
    Tempos REAL NOT NULL DEFAULT 0,
    Precedencia INTEGER REFERENCES ProfModulo,
    UsarParaMedia INTEGER NOT NULL DEFAULT 1,
    DataConclusao TEXT,
    UNIQUE (FK_OfertaCurricular, FK_Modulo)
);

-- Entered by the other modules of the program: the students' modules (with their grade), the lesson summaries
-- and the teachers given a module.
CREATE TABLE ProfMatriculaModulo (
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    FK_DistribuicaoModulo INTEGER NOT NULL REFERENCES ProfDistribuicaoModulo,
    Nota REAL,
    PRIMARY KEY (FK_Aluno, FK_DistribuicaoModulo)
);

CREATE TABLE ProfSumario (
    PK_Sumario INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_DistribuicaoModulo INTEGER NOT NULL REFERENCES ProfDistribuicaoModulo,
    Data TEXT NOT NULL,
    Texto TEXT NOT NULL DEFAULT ''
);

CREATE TABLE ProfProfessorModulo (
    FK_DistribuicaoModulo INTEGER NOT NULL REFERENCES ProfDistribuicaoModulo,
    FK_Professor INTEGER NOT NULL REFERENCES Professor,
    PRIMARY KEY (FK_DistribuicaoModulo, FK_Professor)
);

-- The weights of the work-placement (FCT) modules and of its UFCD in the FCT grade, per class's FCT subject.
CREATE TABLE ProfPesoFCT (
    FK_OfertaCurricular INTEGER PRIMARY KEY REFERENCES ProfOfertaCurricular,
    UsaPeso INTEGER NOT NULL DEFAULT 0,
    PesoAno1 REAL NOT NULL DEFAULT 0,
    PesoAno2 REAL NOT NULL DEFAULT 0,
    PesoAno3 REAL NOT NULL DEFAULT 0,
    PesoUFCD REAL NOT NULL DEFAULT 0
);

-- Modules with an extension (physics and chemistry), per school and subject, from a three-year cycle's start.
CREATE TABLE ProfModuloExtensao (
    PK_ModuloExtensao INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    FK_Disciplina INTEGER NOT NULL REFERENCES ProfDisciplina,
    FK_Modulo INTEGER NOT NULL REFERENCES ProfModulo,
    AnoLetivoInicio INTEGER NOT NULL,
    UNIQUE (FK_Escola, FK_Disciplina, FK_Modulo)
);

-- The length of a lesson period (tempo letivo) per school year.
CREATE TABLE ProfTempoLectivo (
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    CodigoMISI TEXT NOT NULL DEFAULT '',
    AnoLectivo INTEGER NOT NULL,
    Minutos INTEGER NOT NULL,
    PRIMARY KEY (FK_Escola, CodigoMISI, AnoLectivo)
);

-- The version of the UFCD catalogue (1: the catalogue's data).
CREATE TABLE ProfActualizacao (
    PK_Actualizacao INTEGER PRIMARY KEY,
    Versao TEXT NOT NULL
);

CREATE TABLE ProfLog (
    PK_Log INTEGER PRIMARY KEY AUTOINCREMENT,
    Data TEXT NOT NULL,
    Accao TEXT NOT NULL,
    IP TEXT NOT NULL DEFAULT '',
    Descricao TEXT NOT NULL DEFAULT '',
    DescricaoAnterior TEXT NOT NULL DEFAULT '',
    Utilizador TEXT NOT NULL DEFAULT '',
    FK_Registo INTEGER NOT NULL DEFAULT 0
);

ALTER TABLE ConfiguracaoProfissional ADD COLUMN OrdemNaturalModulos INTEGER NOT NULL DEFAULT 1;
ALTER TABLE ConfiguracaoProfissional ADD COLUMN CodigoMISI TEXT NOT NULL DEFAULT '';

INSERT INTO ProfComponenteFormacao VALUES (1, 'Sociocultural'), (2, 'Científica'), (3, 'Tecnológica');

INSERT INTO ProfDisciplina (PK_Disciplina, Nome, Sigla, CodigoInterno) VALUES
    (1, 'Educação Moral e Religiosa', 'EMR', '1'),
    (2, 'Cidadania e Desenvolvimento', 'CD', '2'),
    (3, 'Português Língua Não Materna', 'PLNM', '3'),
    (4, 'Língua Gestual Portuguesa', 'LGP', '4'),
    (5, 'Língua Portuguesa Escrita como Segunda Língua', 'LPE2L', '5'),
    (314, 'Física', 'FIS', ''),
    (316, 'Física e Química', 'FQ', ''),
    (323, 'Formação em Contexto de Trabalho', 'FCT', ''),
    (461, 'Matemática', 'MAT', ''),
    (578, 'Português', 'PORT', ''),
    (641, 'Química', 'QUI', '');

INSERT INTO ProfActualizacao VALUES (1, '1');

INSERT INTO ProfTempoLectivo (FK_Escola, AnoLectivo, Minutos) VALUES
    (1, 2023, 45), (1, 2024, 45), (1, 2025, 45), (1, 2026, 45), (1, 2027, 45), (1, 2028, 45);

-- The ways a school year is organised in periods (Tipo: InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao);
-- Disponivel: the school uses it that year.
CREATE TABLE Organizacao (
    PK_Organizacao INTEGER PRIMARY KEY AUTOINCREMENT,
    AnoLectivo INTEGER NOT NULL REFERENCES AnoLectivo,
    Designacao TEXT NOT NULL,
    Tipo INTEGER NOT NULL,
    Disponivel INTEGER NOT NULL DEFAULT 0
);

-- The training contract's clauses of a professional course, per school and the school years it covers.
CREATE TABLE ProfContratoCurso (
    PK_ContratoCurso INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    Clausula TEXT NOT NULL,
    Titulo TEXT NOT NULL,
    Texto TEXT NOT NULL,
    AnoLectivoInicio INTEGER NOT NULL,
    AnoLectivoFim INTEGER NOT NULL
);

-- The grade intervals of the statistics charts (of an application: AppItem), each a kind of success.
CREATE TABLE IntervaloNotasEstatistica (
    PK_IntervaloNotas INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    App TEXT NOT NULL,
    Inicio INTEGER NOT NULL,
    Fim INTEGER NOT NULL,
    TipoSucesso INTEGER NOT NULL
);

-- The qualitative grades of a teaching level in a school (Valor: the abbreviation), and the grades each level
-- (Nivel) may be written as (Fantasia: options separated by commas).
CREATE TABLE NotaQualitativa (
    PK_TipoAvaliacao INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    Valor TEXT NOT NULL,
    Descricao TEXT NOT NULL,
    NotaPositiva INTEGER NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Activo INTEGER NOT NULL DEFAULT 1
);

CREATE TABLE NotaFantasiaNivel (
    PK_NotaFantasia INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    Nivel TEXT NOT NULL,
    Fantasia TEXT NOT NULL DEFAULT ''
);

-- Entered by the other modules of the program: a student's identity, where he lives and was born, and the start
-- of his enrolment's training contract.
CREATE TABLE TipoDocIdent (
    PK_TipoDocIdent INTEGER PRIMARY KEY,
    Nome TEXT NOT NULL,
    Abreviatura TEXT NOT NULL
);

CREATE TABLE NacionalidadeMisi (
    PK_Nacionalidade INTEGER PRIMARY KEY,
    Nacionalidade TEXT NOT NULL
);

CREATE TABLE CodigoPostal (
    PK_CodigoPostal INTEGER PRIMARY KEY AUTOINCREMENT,
    Codigo TEXT NOT NULL,
    Localidade TEXT NOT NULL DEFAULT '',
    Designacao TEXT NOT NULL DEFAULT ''
);

CREATE TABLE Concelho (
    Codigo TEXT PRIMARY KEY,
    Concelho TEXT NOT NULL
);

-- Codigo: the parish's code, whose first four digits are its municipality's (Concelho).
CREATE TABLE Freguesia (
    PK_Freguesia INTEGER PRIMARY KEY AUTOINCREMENT,
    Codigo TEXT NOT NULL,
    Freguesia TEXT NOT NULL,
    Estrangeiro INTEGER NOT NULL DEFAULT 0
);

CREATE TABLE AlunoIdentificacao (
    FK_Aluno INTEGER PRIMARY KEY REFERENCES Aluno,
    FK_TipoDocIdent INTEGER REFERENCES TipoDocIdent,
    DocIdent TEXT,
    ValidadeDocIdent TEXT,
    NFiscal TEXT NOT NULL DEFAULT '',
    Nascimento TEXT,
    FK_Nacionalidade INTEGER REFERENCES NacionalidadeMisi,
    FK_Naturalidade INTEGER REFERENCES Freguesia,
    Residencia TEXT NOT NULL DEFAULT '',
    FK_CodigoPostal INTEGER REFERENCES CodigoPostal
);

ALTER TABLE Matricula ADD COLUMN DataInicioContrato TEXT;

INSERT INTO TipoDocIdent VALUES (1, 'Bilhete de Identidade', 'BI'), (2, 'Passaporte', 'PAS'), (3, 'Autorização de Residência', 'AR'),
    (4, 'Cartão de Cidadão', 'CC'), (5, 'Outro', 'OUT');
INSERT INTO NacionalidadeMisi VALUES (1, 'Portuguesa');

-- Critérios de avaliação profissionais (issue 9)

-- The assessment criteria (Semestres.Criterios.Service): one row per subject (year, module) of a curriculum (a course,
-- or a professional course offer: PK_OfertaCurso) in a school year, a period organisation and an application
-- (AplicacaoOrigem: the AppItem's name); the professional ones have school year 0 and organisation -999999.
CREATE TABLE CriteriosSemestre (
    PK_Criterio INTEGER PRIMARY KEY AUTOINCREMENT,
    IDCurriculo INTEGER NOT NULL,
    AnoLetivo INTEGER NOT NULL DEFAULT 0,
    IDOrganizacao INTEGER NOT NULL DEFAULT 0,
    AplicacaoOrigem TEXT NOT NULL,
    IDAno INTEGER NOT NULL DEFAULT 0,
    IDDisciplina INTEGER NOT NULL,
    IDGrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    IDTipoDisciplina INTEGER NOT NULL DEFAULT 0,
    IDModulo INTEGER NOT NULL DEFAULT 0,
    Utilizador TEXT,
    IP TEXT,
    DataAlteracao TEXT,
    UNIQUE (IDCurriculo, AnoLetivo, IDOrganizacao, AplicacaoOrigem, IDAno, IDDisciplina, IDGrupoOpcaoDisciplinar, IDTipoDisciplina, IDModulo)
);

-- A domain of the criteria: its weight in the final grade (%) and the shares of the domain set aside in each period
-- (RemaningPeriodo<period><n>). IDDominio: for the professional criteria, DominiosParaCriteriosProfissional.
CREATE TABLE DominiosCriteriosSemestre (
    PK_DominioCriterio INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Criterio INTEGER NOT NULL REFERENCES CriteriosSemestre ON DELETE CASCADE,
    IDDominio INTEGER NOT NULL,
    Peso REAL NOT NULL DEFAULT 0,
    RemaningPeriodoUm REAL NOT NULL DEFAULT 0,
    RemaningPeriodoDoisUm REAL NOT NULL DEFAULT 0,
    RemaningPeriodoDoisDois REAL NOT NULL DEFAULT 0,
    RemaningPeriodoTresUm REAL NOT NULL DEFAULT 0,
    RemaningPeriodoTresDois REAL NOT NULL DEFAULT 0,
    RemaningPeriodoTresTres REAL NOT NULL DEFAULT 0,
    RemaningPeriodoQuatroUm REAL NOT NULL DEFAULT 0,
    RemaningPeriodoQuatroDois REAL NOT NULL DEFAULT 0,
    RemaningPeriodoQuatroTres REAL NOT NULL DEFAULT 0,
    RemaningPeriodoQuatroQuatro REAL NOT NULL DEFAULT 0,
    UNIQUE (FK_Criterio, IDDominio)
);

-- The instruments of a domain of the criteria (in their order), the dates they are used between, and their weight in
-- the domain (%) per period.
ALTER TABLE InstrumentosCriteriosSemestre ADD COLUMN FK_DominioCriterio INTEGER REFERENCES DominiosCriteriosSemestre ON DELETE CASCADE;
ALTER TABLE InstrumentosCriteriosSemestre ADD COLUMN Ordem INTEGER NOT NULL DEFAULT 0;
ALTER TABLE InstrumentosCriteriosSemestre ADD COLUMN DataInico TEXT;
ALTER TABLE InstrumentosCriteriosSemestre ADD COLUMN DataFim TEXT;

CREATE TABLE PesoInstrumentoCriterioSemestre (
    FK_InstrumentoCriterio INTEGER NOT NULL REFERENCES InstrumentosCriteriosSemestre ON DELETE CASCADE,
    Periodo INTEGER NOT NULL,
    Peso REAL NOT NULL DEFAULT 0,
    PRIMARY KEY (FK_InstrumentoCriterio, Periodo)
);

-- How an application's criteria take instruments' weights (Opcao 0: % of the domain, 1: % of the final grade).
CREATE TABLE CriteriosConfigCursos (
    AplicacaoOrigem TEXT PRIMARY KEY,
    Opcao INTEGER NOT NULL DEFAULT 0,
    ApenasIntrumentosDaGrelha INTEGER NOT NULL DEFAULT 0
);

-- Whether a criteria screen lists only the subjects (modules) of the school year, per course (offer) and application.
CREATE TABLE PreferenciaDisciplinasPauta (
    IDCurso INTEGER NOT NULL,
    AnoLetivo INTEGER NOT NULL,
    AplicacaoOrigem TEXT NOT NULL,
    SoDisciplinasPauta INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (IDCurso, AnoLetivo, AplicacaoOrigem)
);

-- The domains (competences) a professional course offer assesses; Transversal: across its subjects.
CREATE TABLE DominiosParaCriteriosProfissional (
    Pk_DominiosParaCriteriosProfissional INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_OfertaCurso INTEGER NOT NULL REFERENCES OfertaCurso,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Abreviatura TEXT NOT NULL DEFAULT '',
    Descricao TEXT NOT NULL DEFAULT '',
    Transversal INTEGER NOT NULL DEFAULT 0,
    Utilizador TEXT
);

-- The school's performance levels of the competences criteria: the grades (0-20, Inicio to Fim) each stands for.
CREATE TABLE NivelDesempenho (
    PK_NivelDesempenho INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    Nivel TEXT NOT NULL,
    Inicio INTEGER NOT NULL DEFAULT 0,
    Fim INTEGER NOT NULL DEFAULT -1,
    Positivo INTEGER NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0
);

-- The subjects' option groups, which the other modules of the program enter.
CREATE TABLE GrupoOpcaoDisciplinar (
    PK_GrupoOpcaoDisciplinar INTEGER PRIMARY KEY AUTOINCREMENT,
    Nome TEXT NOT NULL
);

-- The percentage of the assessment (Inicio to Fim) that gives each level (1 to 5) of a curriculum in a school year.
CREATE TABLE CorrespondenciaNiveis (
    IDCurriculo INTEGER NOT NULL,
    AnoLetivo INTEGER NOT NULL,
    Nivel INTEGER NOT NULL,
    Inicio TEXT NOT NULL DEFAULT '',
    Fim TEXT NOT NULL DEFAULT '',
    PRIMARY KEY (IDCurriculo, AnoLetivo, Nivel)
);

-- The professional criteria of the earlier version: domains per professional subject (and option group) and
-- professional school year, with their weights in the module's grade in the course's 1st, 2nd and 3rd year.
CREATE TABLE ProfDominioV1 (
    Pk_Dominios INTEGER PRIMARY KEY AUTOINCREMENT,
    AnoLetivo INTEGER NOT NULL,
    Fk_Disciplina INTEGER NOT NULL REFERENCES ProfDisciplina,
    Fk_Grupo INTEGER NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Abreviatura TEXT NOT NULL DEFAULT '',
    Designacao TEXT NOT NULL DEFAULT ''
);

CREATE TABLE ProfCriterioV1 (
    FK_Dominio INTEGER PRIMARY KEY REFERENCES ProfDominioV1 ON DELETE CASCADE,
    Peso10 REAL NOT NULL DEFAULT 0,
    Peso11 REAL NOT NULL DEFAULT 0,
    Peso12 REAL NOT NULL DEFAULT 0
);
