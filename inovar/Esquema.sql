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
-- Instrumentos de avaliação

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
-- class's modules (hours, state).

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

-- The qualitative grades of a teaching level in a school (Valor: the abbreviation).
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

-- Planificação dos cursos profissionais: the planning scenarios of the course offers, and the
-- calendar they are planned on (the classes' terms, holidays, work-placement periods), which the other modules of the
-- program enter.

-- A course offer's planning scenario, by its three classes (0 where a year has no class).
CREATE TABLE ProfPlanificacaoCurso (
    PK_PlanificacaoCurso INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Turma1 INTEGER NOT NULL DEFAULT 0,
    FK_Turma2 INTEGER NOT NULL DEFAULT 0,
    FK_Turma3 INTEGER NOT NULL DEFAULT 0,
    Nome TEXT NOT NULL,
    DataAlteracao TEXT NOT NULL
);

-- A scenario's hours of a subject's module (of the course's matrix) per year (1 to 3) and term (1 to 3); Ordem: its
-- place among the subject's modules.
CREATE TABLE ProfPlanificacaoCursoHora (
    PK_PlanificacaoCursoHora INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_PlanificacaoCurso INTEGER NOT NULL REFERENCES ProfPlanificacaoCurso ON DELETE CASCADE,
    FK_MatrizCurricular INTEGER NOT NULL REFERENCES ProfMatrizCurricular,
    FK_Modulo INTEGER NOT NULL REFERENCES ProfModulo,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Horas1Ano1P REAL NOT NULL DEFAULT 0,
    Horas1Ano2P REAL NOT NULL DEFAULT 0,
    Horas1Ano3P REAL NOT NULL DEFAULT 0,
    Horas2Ano1P REAL NOT NULL DEFAULT 0,
    Horas2Ano2P REAL NOT NULL DEFAULT 0,
    Horas2Ano3P REAL NOT NULL DEFAULT 0,
    Horas3Ano1P REAL NOT NULL DEFAULT 0,
    Horas3Ano2P REAL NOT NULL DEFAULT 0,
    Horas3Ano3P REAL NOT NULL DEFAULT 0
);

-- A class's terms (dates aaaa-mm-dd): a kind of the classes' extra data (InovarServices.DadosExtraTurmaProfissionalService).
CREATE TABLE ConfigTurmaAvaliacao (
    FK_Turma INTEGER PRIMARY KEY REFERENCES Turma,
    Inicio1P TEXT,
    Fim1P TEXT,
    Inicio2P TEXT,
    Fim2P TEXT,
    Inicio3P TEXT,
    Fim3P TEXT
);

-- The school's holidays (aaaa-mm-dd).
CREATE TABLE Feriado (
    Data TEXT PRIMARY KEY,
    Descricao TEXT NOT NULL DEFAULT ''
);

-- A class's work-placement (FCT) periods (aaaa-mm-dd; empty: not set yet).
CREATE TABLE ProfPeriodoFCT (
    PK_PeriodoFCT INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Turma INTEGER NOT NULL REFERENCES Turma,
    Inicio TEXT,
    Fim TEXT
);

-- MISI e IGeFE: the subjects' correspondence to MISI's subjects (the ministry's export), per class and for
-- the professional subjects, the students' MISI parameters, the classes' ME contract type, arts course and
-- vocational training area, and the CEF courses' training contracts.

-- MISI's subjects (Profissional: of the professional courses), as the ministry lists them.
CREATE TABLE MISIDisciplina (
    CodDisc TEXT PRIMARY KEY,
    Disciplina TEXT NOT NULL,
    Profissional INTEGER NOT NULL DEFAULT 0
);

-- A class's subjects (entered with its curriculum) and each one's MISI code (0: none), parameter and export flag.
-- FK_GrupoOpcaoDisciplinar: 22 first foreign language, 24 second.
CREATE TABLE MISIDisciplinaTurma (
    PK_DisciplinaTurmaMISI INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Turma INTEGER NOT NULL REFERENCES Turma,
    FK_Disciplina INTEGER NOT NULL,
    FK_MatrizCurricular INTEGER NOT NULL DEFAULT 0,
    NomeExtenso TEXT NOT NULL,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    Cod_Misi INTEGER NOT NULL DEFAULT 0,
    Parametro TEXT NOT NULL DEFAULT '',
    Exportar INTEGER NOT NULL DEFAULT 1
);

-- A student's MISI parameter in a class's subject, and the IGeFE subject it is exported as (JSON).
CREATE TABLE MISIDisciplinaTurmaAluno (
    PK_DisciplinaTurmaMISIAluno INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_DisciplinaTurmaMISI INTEGER NOT NULL REFERENCES MISIDisciplinaTurma,
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    Parametro TEXT NOT NULL DEFAULT '',
    DisciplinaIgefe TEXT NOT NULL DEFAULT '',
    Utilizador TEXT NOT NULL DEFAULT '',
    UNIQUE (FK_DisciplinaTurmaMISI, FK_Aluno)
);

-- The ministry's contract types (ME) of private schools, and each class's students' one.
CREATE TABLE MISITipoContratoME (
    ID INTEGER PRIMARY KEY,
    Descricao TEXT NOT NULL,
    Activo INTEGER NOT NULL DEFAULT 1
);

CREATE TABLE MISIContratoMEAluno (
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    FK_Turma INTEGER NOT NULL REFERENCES Turma,
    FK_TipoContratoME INTEGER NOT NULL REFERENCES MISITipoContratoME,
    Utilizador TEXT NOT NULL DEFAULT '',
    IP TEXT NOT NULL DEFAULT '',
    PRIMARY KEY (FK_Aluno, FK_Turma)
);

-- MISI's arts courses (by the school years they run, 0: open), and a class's one (Apagado: removed).
CREATE TABLE MISICursoArtistico (
    CodCurso INTEGER PRIMARY KEY,
    Curso TEXT NOT NULL,
    AnoLectivoInicio INTEGER NOT NULL DEFAULT 0,
    AnoLectivoFim INTEGER NOT NULL DEFAULT 0
);

CREATE TABLE MISICursoArtisticoTurma (
    FK_Turma INTEGER PRIMARY KEY REFERENCES Turma,
    CodCurso INTEGER NOT NULL REFERENCES MISICursoArtistico,
    Apagado INTEGER NOT NULL DEFAULT 0,
    Utilizador TEXT NOT NULL DEFAULT '',
    IP TEXT NOT NULL DEFAULT ''
);

-- The training areas of the secondary vocational courses, and a class's one.
CREATE TABLE AreaFormacaoVocSec (
    PK_Area INTEGER PRIMARY KEY,
    Area TEXT NOT NULL
);

CREATE TABLE TurmaAreaFormacaoVocSec (
    FK_Turma INTEGER PRIMARY KEY REFERENCES Turma,
    FK_Area INTEGER NOT NULL,
    Utilizador TEXT NOT NULL DEFAULT ''
);

-- A professional subject's MISI code ('0': none) and parameter; PassouAPoderMexer: the school may change it.
CREATE TABLE ProfDisciplinaMISI (
    FK_Disciplina INTEGER PRIMARY KEY REFERENCES ProfDisciplina,
    Cod_ME TEXT NOT NULL DEFAULT '0',
    Parametro TEXT NOT NULL DEFAULT '',
    PassouAPoderMexer INTEGER NOT NULL DEFAULT 0
);

-- A professional class's student's MISI parameter in a subject of the class.
CREATE TABLE ProfMISIAluno (
    PK_MISIAluno INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_OfertaCurricular INTEGER NOT NULL REFERENCES ProfOfertaCurricular,
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    Parametro TEXT NOT NULL DEFAULT '',
    Utilizador TEXT NOT NULL DEFAULT '',
    UNIQUE (FK_OfertaCurricular, FK_Aluno)
);

-- The training contract's clauses of a CEF course.
CREATE TABLE CursoContratoFormacao (
    PK_CursoContratoFormacao INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    Clausula TEXT NOT NULL,
    Titulo TEXT NOT NULL,
    Texto TEXT NOT NULL
);

-- Subjects, the courses' curricular matrices, CEF modules/UFCDs, components and grade scales

-- The years of study of each teaching level ("10.º Ano", a CEF course's "1.º Ano", ...); Ano is its number
-- within the level (a class's Turma.Ano).
CREATE TABLE NomeAnoEscolar (
    PK_NomeAnoEscolar INTEGER PRIMARY KEY,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    Ano INTEGER NOT NULL,
    Designacao TEXT NOT NULL,
    NomeAbreviadoParaTurma TEXT NOT NULL
);

-- Option groups of a subject in a matrix (a foreign language's place, ...); 0 in a matrix is no group.
CREATE TABLE GrupoOpcaoDisciplinar (
    PK_GrupoOpcaoDisciplinar INTEGER PRIMARY KEY,
    Designacao TEXT NOT NULL
);

-- Subjects: official ones (Oficial = 1) and those a school created (FK_Escola).
CREATE TABLE Disciplina (
    PK_Disciplina INTEGER PRIMARY KEY AUTOINCREMENT,
    NomeExtenso TEXT NOT NULL,
    NomeReduzido TEXT NOT NULL DEFAULT '',
    Sigla TEXT NOT NULL DEFAULT '',
    Oficial INTEGER NOT NULL DEFAULT 0,
    FK_Escola INTEGER REFERENCES Escola
);

-- Assessment types a subject can be assessed by.
CREATE TABLE TipoAvaliacao (
    PK_TipoAvaliacao INTEGER PRIMARY KEY,
    Valor TEXT NOT NULL
);

-- Official courses (the ministry's curricula) from which a school's course is created, and their matrices.
CREATE TABLE CursoOficial (
    PK_CursoOficial INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    Nome TEXT NOT NULL,
    DecretoLei TEXT NOT NULL DEFAULT '',
    SaidaProfissional TEXT NOT NULL DEFAULT '',
    Codigo_Interno INTEGER NOT NULL DEFAULT 0,
    CursoComUC INTEGER NOT NULL DEFAULT 0,
    UsaUFCDs INTEGER NOT NULL DEFAULT 0,
    AnoLectivoInicio INTEGER NOT NULL DEFAULT 0,
    AnoLectivoFim INTEGER NOT NULL DEFAULT 0,
    Acores INTEGER NOT NULL DEFAULT 0
);

CREATE TABLE MatrizCursoOficial (
    PK_MatrizCursoOficial INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_CursoOficial INTEGER NOT NULL REFERENCES CursoOficial,
    FK_Disciplina INTEGER NOT NULL REFERENCES Disciplina,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Categoria TEXT NOT NULL DEFAULT '',
    SubCategoria TEXT NOT NULL DEFAULT ''
);

CREATE TABLE DistribuicaoCursoOficial (
    FK_MatrizCursoOficial INTEGER NOT NULL REFERENCES MatrizCursoOficial,
    FK_NomeAnoEscolar INTEGER NOT NULL REFERENCES NomeAnoEscolar,
    CargaHoraria REAL NOT NULL DEFAULT 0,
    PRIMARY KEY (FK_MatrizCursoOficial, FK_NomeAnoEscolar)
);

-- A school's course as a curriculum: the official course it was created from, whether it is organised by UC,
-- whether its subjects are split in UFCDs/modules (CEF), and whether its director may edit it.
CREATE TABLE CursoCurriculo (
    FK_Curso INTEGER PRIMARY KEY REFERENCES Curso,
    FK_CursoOficial INTEGER REFERENCES CursoOficial,
    CursoComUC INTEGER NOT NULL DEFAULT 0,
    UsaUFCDs INTEGER NOT NULL DEFAULT 0,
    DiretorPodeEditar INTEGER NOT NULL DEFAULT 0
);

-- The course's curricular matrix: its subjects (a subject may come once per option group) ...
CREATE TABLE MatrizCurricular (
    PK_MatrizCurricular INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    FK_Disciplina INTEGER NOT NULL REFERENCES Disciplina,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Activo INTEGER NOT NULL DEFAULT 1,
    NomeReduzido TEXT NOT NULL DEFAULT '',
    Sigla TEXT NOT NULL DEFAULT '',
    MostraDisciplinaNaPauta INTEGER NOT NULL DEFAULT 1,
    MostraEmRegistosAvaliacao INTEGER NOT NULL DEFAULT 1,
    AEC INTEGER NOT NULL DEFAULT 0,
    FK_TipoAvaliacao INTEGER NOT NULL DEFAULT 0,
    Categoria TEXT NOT NULL DEFAULT '',
    SubCategoria TEXT NOT NULL DEFAULT '',
    CargaHorariaTotal REAL NOT NULL DEFAULT 0,
    UNIQUE (FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar)
);

-- ... and each subject's distribution per year of study: its hours (a degree course's subject also its
-- semester, ECTS, type, characteristics and assessment type).
CREATE TABLE DistribuicaoCurricular (
    PK_DistribuicaoCurricular INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_MatrizCurricular INTEGER NOT NULL REFERENCES MatrizCurricular ON DELETE CASCADE,
    FK_NomeAnoEscolar INTEGER NOT NULL REFERENCES NomeAnoEscolar,
    CargaHoraria REAL NOT NULL DEFAULT 0,
    FK_TipoAvaliacao INTEGER NOT NULL DEFAULT 0,
    Semestre INTEGER NOT NULL DEFAULT 0,
    ECTS REAL NOT NULL DEFAULT 0,
    Tipo TEXT NOT NULL DEFAULT '',
    Caracteristicas TEXT NOT NULL DEFAULT '',
    UNIQUE (FK_MatrizCurricular, FK_NomeAnoEscolar)
);

-- Whether a matrix subject counts for a student's approval in a school year.
CREATE TABLE ExcluirAvaliacao (
    FK_MatrizCurricular INTEGER NOT NULL REFERENCES MatrizCurricular ON DELETE CASCADE,
    AnoLectivo INTEGER NOT NULL,
    Excluir INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (FK_MatrizCurricular, AnoLectivo)
);

-- The modules / UFCD / UC of a CEF or vocational subject, with their hours per year of study.
CREATE TABLE MatrizModuloVocacional (
    PK_MatrizModuloVocacional INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_MatrizCurricular INTEGER NOT NULL REFERENCES MatrizCurricular ON DELETE CASCADE,
    Cod TEXT NOT NULL DEFAULT '',
    Numero INTEGER NOT NULL DEFAULT 0,
    Descricao TEXT NOT NULL DEFAULT '',
    OrdemModulo INTEGER NOT NULL DEFAULT 0,
    DoTipoUC INTEGER NOT NULL DEFAULT 0,
    PontosUC REAL NOT NULL DEFAULT 0
);

CREATE TABLE DistribuicaoModulo (
    PK_DistribuicaoModulo INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_MatrizModuloVocacional INTEGER NOT NULL REFERENCES MatrizModuloVocacional ON DELETE CASCADE,
    FK_NomeAnoEscolar INTEGER NOT NULL REFERENCES NomeAnoEscolar,
    CargaHoraria REAL NOT NULL DEFAULT 0,
    UNIQUE (FK_MatrizModuloVocacional, FK_NomeAnoEscolar)
);

-- Students' grades and absences in modules, per year of study (entered by the assessment module).
CREATE TABLE AvaliacaoModulo (
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    FK_MatrizModuloVocacional INTEGER NOT NULL REFERENCES MatrizModuloVocacional,
    FK_NomeAnoEscolar INTEGER NOT NULL REFERENCES NomeAnoEscolar,
    Nota TEXT,
    Faltas INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (FK_Aluno, FK_MatrizModuloVocacional, FK_NomeAnoEscolar)
);

-- The catalogue of training units (UFCD; UC = 1 for units of competence) a CEF subject takes as modules.
CREATE TABLE CatalogoUFCD (
    Codigo TEXT NOT NULL,
    Nome TEXT NOT NULL,
    CargaHoraria REAL NOT NULL DEFAULT 0,
    PontosDeCredito REAL NOT NULL DEFAULT 0,
    UC INTEGER NOT NULL DEFAULT 0,
    PRIMARY KEY (Codigo, UC)
);

-- The default modules of a CEF subject by level order (2: Tipo 2, 3: 10.º ano, 4: 11.º ano); ContemHoras2Ano
-- marks the list of the components whose hours go on into the second year.
CREATE TABLE ModuloCEFPorOmissao (
    FK_Disciplina INTEGER NOT NULL REFERENCES Disciplina,
    OrdemNivel INTEGER NOT NULL,
    ContemHoras2Ano INTEGER NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Codigo TEXT NOT NULL,
    Nome TEXT NOT NULL,
    Carga REAL NOT NULL DEFAULT 0
);

-- The sub-categories of the CEF components (ComponenteCEF) per course code (0: every course).
CREATE TABLE SubCategoriaCEF (
    Codigo_Interno INTEGER NOT NULL DEFAULT 0,
    Componente INTEGER NOT NULL,
    Designacao TEXT NOT NULL
);

-- Minutes of a lesson period at a school, per level and year where they differ (NULL: any).
CREATE TABLE TempoLectivo (
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    FK_NivelEnsino INTEGER REFERENCES NivelEnsino,
    AnoLectivo INTEGER,
    Minutos INTEGER NOT NULL
);

-- A level's lettered grade items (alíneas) per school year (its qualitative grades are NotaQualitativa) and its
-- level grades' alternative options (notas de fantasia).
CREATE TABLE NotaAlinea (
    PK_NotaAlinea INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    AnoLectivo INTEGER NOT NULL,
    Valor TEXT NOT NULL,
    Descricao TEXT NOT NULL DEFAULT '',
    Activo INTEGER NOT NULL DEFAULT 1
);

-- Alíneas given to students (entered by the assessment module): an alínea in use can't be removed.
CREATE TABLE AlineaAluno (
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    FK_NotaAlinea INTEGER NOT NULL REFERENCES NotaAlinea,
    FK_MatrizCurricular INTEGER NOT NULL REFERENCES MatrizCurricular,
    PRIMARY KEY (FK_Aluno, FK_NotaAlinea, FK_MatrizCurricular)
);

CREATE TABLE NotaFantasia (
    PK_NotaFantasia INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    Nivel INTEGER NOT NULL,
    Fantasia TEXT NOT NULL DEFAULT '',
    UNIQUE (FK_NivelEnsino, Nivel)
);

-- A class's subjects, taken from its course's matrix, with their hours; and its students' enrolment in them.
CREATE TABLE TurmaDisciplina (
    FK_Turma INTEGER NOT NULL REFERENCES Turma,
    FK_Disciplina INTEGER NOT NULL REFERENCES Disciplina,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    CargaHoraria REAL NOT NULL DEFAULT 0,
    PRIMARY KEY (FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar)
);

-- Modalidade: X attends, M attends to improve a grade, CC (a 9128 secondary student's other way of taking it).
CREATE TABLE MatriculaDisciplina (
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    FK_Turma INTEGER NOT NULL REFERENCES Turma,
    FK_Disciplina INTEGER NOT NULL REFERENCES Disciplina,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    Modalidade TEXT NOT NULL DEFAULT 'X',
    FK_SituacaoMatricula INTEGER NOT NULL DEFAULT 1,
    PRIMARY KEY (FK_Aluno, FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar)
);

-- The components (subject types) of the secondary curricula, and a matrix subject's component.
CREATE TABLE TipoDisciplina (
    PK_TipoDisciplina INTEGER PRIMARY KEY,
    Designacao TEXT NOT NULL
);

CREATE TABLE CorrespondenciaTipoDisciplinasSecundario (
    FK_MatrizCurricular INTEGER PRIMARY KEY REFERENCES MatrizCurricular ON DELETE CASCADE,
    FK_TipoDisciplina INTEGER NOT NULL REFERENCES TipoDisciplina
);

-- A secondary student's record in a course (habilitações): his grades per subject, the exams he takes, and in
-- which years a subject was offered to him.
CREATE TABLE HabilitacoesSecundario (
    PK_HabilitacoesSecundario INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    IgnorarExames INTEGER NOT NULL DEFAULT 0,
    UNIQUE (FK_Aluno, FK_Curso)
);

CREATE TABLE HabilitacoesSecundarioNotas (
    PK_HabilitacoesSecundarioNotas INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_HabilitacoesSecundario INTEGER NOT NULL REFERENCES HabilitacoesSecundario,
    FK_Disciplina INTEGER NOT NULL REFERENCES Disciplina,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    Nota10 TEXT NOT NULL DEFAULT '',
    Nota11 TEXT NOT NULL DEFAULT '',
    Nota12 TEXT NOT NULL DEFAULT '',
    CIF TEXT NOT NULL DEFAULT '',
    Exame TEXT NOT NULL DEFAULT '',
    NotaFinal TEXT NOT NULL DEFAULT '',
    Exame11Ano INTEGER NOT NULL DEFAULT 0,
    Exame12Ano INTEGER NOT NULL DEFAULT 0,
    UNIQUE (FK_HabilitacoesSecundario, FK_Disciplina, FK_GrupoOpcaoDisciplinar)
);

CREATE TABLE HabSecundarioDistribuicao (
    FK_HabilitacoesSecundarioNotas INTEGER PRIMARY KEY REFERENCES HabilitacoesSecundarioNotas ON DELETE CASCADE,
    Oferecida10 INTEGER NOT NULL DEFAULT 0,
    Oferecida11 INTEGER NOT NULL DEFAULT 0,
    Oferecida12 INTEGER NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0
);

-- Who changed what in the curricula, and from where.
CREATE TABLE LogCurriculo (
    PK_LogCurriculo INTEGER PRIMARY KEY AUTOINCREMENT,
    Data TEXT NOT NULL DEFAULT (datetime('now')),
    Utilizador TEXT NOT NULL DEFAULT '',
    IP TEXT NOT NULL DEFAULT '',
    Accao TEXT NOT NULL
);

INSERT INTO NomeAnoEscolar (PK_NomeAnoEscolar, FK_NivelEnsino, Ano, Designacao, NomeAbreviadoParaTurma) VALUES
    (4, 1, 0, 'Pré-Escolar', 'PE'),
    (5, 2, 1, '1.º Ano', '1.º'), (6, 2, 2, '2.º Ano', '2.º'), (7, 2, 3, '3.º Ano', '3.º'), (8, 2, 4, '4.º Ano', '4.º'),
    (9, 3, 5, '5.º Ano', '5.º'), (10, 3, 6, '6.º Ano', '6.º'),
    (11, 4, 7, '7.º Ano', '7.º'), (12, 4, 8, '8.º Ano', '8.º'), (13, 4, 9, '9.º Ano', '9.º'),
    (14, 5, 10, '10.º Ano', '10.º'), (15, 5, 11, '11.º Ano', '11.º'), (16, 5, 12, '12.º Ano', '12.º'),
    (21, 16, 1, '1.º Ano', 'CEF 1.º'), (22, 16, 2, '2.º Ano', 'CEF 2.º'),
    (23, 17, 1, '10.º Ano', 'CEF 10.º'),
    (47, 27, 1, '11.º Ano', 'CEF 11.º'),
    (24, 30, 1, '1.º Ano', 'Voc 1.º'), (25, 30, 2, '2.º Ano', 'Voc 2.º'),
    (26, 31, 1, '1.º Ano', 'Voc 1.º'), (27, 31, 2, '2.º Ano', 'Voc 2.º'), (28, 31, 3, '3.º Ano', 'Voc 3.º'),
    (40, 43, 1, '1.º Ano', 'Lic 1.º'), (41, 43, 2, '2.º Ano', 'Lic 2.º'), (42, 43, 3, '3.º Ano', 'Lic 3.º');

INSERT INTO TipoAvaliacao (PK_TipoAvaliacao, Valor) VALUES
    (1, 'Níveis (1 a 5)'), (2, 'Quantitativa (0 a 20 valores)'), (3, 'Qualitativa'), (4, 'Alíneas'),
    (5, 'Apto / Não apto'), (6, 'Quantitativa (0 a 10 valores)');

INSERT INTO TempoLectivo (FK_Escola, FK_NivelEnsino, AnoLectivo, Minutos) VALUES (1, NULL, NULL, 50);

INSERT INTO GrupoOpcaoDisciplinar (PK_GrupoOpcaoDisciplinar, Designacao) VALUES (21, 'LE I'), (22, 'LE II'), (24, 'LE III');

INSERT INTO TipoDisciplina (PK_TipoDisciplina, Designacao) VALUES (36, 'Formação Geral'), (37, 'Formação Específica'), (38, 'Formação Complementar');

-- Subjects the code names by number, and the official course of the Despacho n.º 9128/2024 (its foreign
-- languages take a language group).
INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, NomeReduzido, Sigla, Oficial) VALUES
    (168, 'Português', 'Port', 'PT', 1), (185, 'Filosofia', 'Filo', 'FIL', 1), (379, 'Português Língua Não Materna', 'PLNM', 'PLNM', 1),
    (1006, 'Cidadania e Desenvolvimento', 'CD', 'CD', 1), (1019, 'Português Língua Segunda', 'PL2', 'PL2', 1),
    (1022, 'Português Língua Gestual', 'PLG', 'PLG', 1),
    (2001, 'Inglês', 'Ing', 'ING', 1), (2002, 'Francês', 'Fr', 'FR', 1), (2003, 'Alemão', 'Al', 'AL', 1), (2004, 'Espanhol', 'Esp', 'ESP', 1),
    (2005, 'Educação Física', 'EF', 'EF', 1), (2006, 'Matemática A', 'MatA', 'MATA', 1);

INSERT INTO CursoOficial (PK_CursoOficial, FK_NivelEnsino, Nome, DecretoLei, Codigo_Interno) VALUES (9128, 5, 'Despacho n.º 9128/2024, 12 de agosto', 'Despacho n.º 9128/2024', 9128);
INSERT INTO MatrizCursoOficial (FK_CursoOficial, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Ordem) VALUES
    (9128, 168, 0, 1), (9128, 2001, 21, 2), (9128, 2002, 21, 2), (9128, 2003, 22, 3), (9128, 2004, 22, 3), (9128, 185, 0, 4),
    (9128, 2005, 0, 5), (9128, 2006, 0, 6);

-- The courses the program defines itself (by code): the 9128 secondary course, the artistic courses, ...
CREATE TABLE CursoClasse (
    Codigo_Interno INTEGER PRIMARY KEY,
    Nome TEXT NOT NULL,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    Artistico INTEGER NOT NULL DEFAULT 0,
    Teatro INTEGER NOT NULL DEFAULT 0
);

-- An artistic course's education and training area; a course assessed by parameters.
CREATE TABLE CursoAreaEducacaoFormacaoArtistico (
    Codigo_Interno INTEGER PRIMARY KEY,
    CodigoAEF TEXT NOT NULL DEFAULT '',
    NomeAEF TEXT NOT NULL DEFAULT ''
);

CREATE TABLE ConfiguracaoAvaliacaoAutomatica (
    FK_Curso INTEGER PRIMARY KEY REFERENCES Curso,
    AvaliacaoPorParametros INTEGER NOT NULL DEFAULT 0
);

-- What opening a professional course's offer needs beyond the course's referential (ProfCurso): the years an offer
-- of it runs, whether it is a course of the Circular n.º 1/ANQEP/2016, and each class's ordinance.
ALTER TABLE ProfCurso ADD COLUMN Duracao INTEGER NOT NULL DEFAULT 3;
ALTER TABLE ProfCurso ADD COLUMN Portaria74 INTEGER NOT NULL DEFAULT 0;

CREATE TABLE PortariaTurmaProfissional (
    FK_Turma INTEGER PRIMARY KEY REFERENCES Turma,
    Portaria TEXT NOT NULL DEFAULT ''
);

INSERT INTO CursoClasse (Codigo_Interno, Nome, FK_NivelEnsino) VALUES (9128, 'Despacho n.º 9128/2024, 12 de agosto', 5);

-- Critérios de avaliação profissionais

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

-- School textbooks ("Manuais"): a course's textbooks per subject and school year (FK_Disciplina is a Disciplina,
-- or a ProfDisciplina for a professional course).
CREATE TABLE ManualEscolar (
    PK_Manual INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    AnoLectivo INTEGER NOT NULL,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    Profissional INTEGER NOT NULL DEFAULT 0,
    FK_Disciplina INTEGER NOT NULL,
    Titulo TEXT NOT NULL,
    Autores TEXT NOT NULL DEFAULT '',
    Editora TEXT NOT NULL DEFAULT '',
    ISBN TEXT NOT NULL DEFAULT ''
);

-- Critérios de avaliação por período
-- The domains (areas) of the parameters of a teaching level in a school year (App: the AppItem that made it): the
-- domains of the regular courses' criteria.
CREATE TABLE AreaParametroCurriculoDisciplina (
    PK_AreaParametroCurriculoDisciplina INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    FK_NivelEnsino INTEGER NOT NULL,
    AnoLectivo INTEGER NOT NULL,
    Codigo TEXT NOT NULL,
    Abreviatura TEXT NOT NULL DEFAULT '',
    Descricao TEXT NOT NULL DEFAULT '',
    Ordem INTEGER NOT NULL DEFAULT 0,
    App INTEGER NOT NULL DEFAULT 0
);

-- The help manuals the screens' "Manual" link searches: title and address.
CREATE TABLE ManualAjuda (
    PK_ManualAjuda INTEGER PRIMARY KEY AUTOINCREMENT,
    Titulo TEXT NOT NULL,
    Endereco TEXT NOT NULL DEFAULT ''
);

-- Content plans ("Planificação de conteúdos")

-- A subject's content plan in a course, year of study, option group, subject type, module and school year, per
-- application (AppItem name): its ordered items (content, sub-content) with their number of lessons, and whether
-- teachers pick the items when writing their lesson summaries.
CREATE TABLE PlanificacaoConteudos (
    PK_PlanificacaoConteudos INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    FK_Ano INTEGER NOT NULL REFERENCES NomeAnoEscolar,
    FK_Disciplina INTEGER NOT NULL REFERENCES Disciplina,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    FK_TipoDisciplina INTEGER NOT NULL DEFAULT 0,
    FK_Modulo INTEGER NOT NULL DEFAULT 0,
    AnoLectivo INTEGER NOT NULL,
    AplicacaoOrigem TEXT NOT NULL,
    NumeroOrdem INTEGER NOT NULL,
    Conteudo TEXT NOT NULL,
    SubConteudo TEXT NOT NULL DEFAULT '',
    TotalSumarios INTEGER NOT NULL DEFAULT 0,
    UsarNosSumarios INTEGER NOT NULL DEFAULT 1
);

-- The lesson summaries the teachers write (another module enters them), with the plan item each one covers.
CREATE TABLE Sumario (
    PK_Sumario INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Turma INTEGER REFERENCES Turma,
    FK_Disciplina INTEGER REFERENCES Disciplina,
    Data TEXT NOT NULL,
    Texto TEXT NOT NULL DEFAULT '',
    FK_PlanificacaoConteudos INTEGER REFERENCES PlanificacaoConteudos
);

-- The basic-education log (EnsinoBasico.LogService) keeps what was done and, where told, what it was before.
ALTER TABLE LogCurriculo ADD COLUMN Descricao TEXT NOT NULL DEFAULT '';
ALTER TABLE LogCurriculo ADD COLUMN DescricaoAnterior TEXT NOT NULL DEFAULT '';

-- Critérios de avaliação por semestres e por subdomínios

-- An organisation's periods (Organizacao.Tipo is its number of periods: 2 semesters, 3 terms, 4), dates aaaa-mm-dd;
-- Intercalar: an interim period, left out of the criteria's columns.
CREATE TABLE PeriodoOrganizacao (
    PK_Periodo INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Organizacao INTEGER NOT NULL REFERENCES Organizacao,
    Designacao TEXT NOT NULL,
    DesignacaoCurta TEXT NOT NULL DEFAULT '',
    Inicio TEXT NOT NULL,
    Fim TEXT NOT NULL,
    Intercalar INTEGER NOT NULL DEFAULT 0
);

-- The school years whose criteria are by subdomain (CriteriosV2).
CREATE TABLE CriteriosV2AnoLetivo (AnoLetivo INTEGER PRIMARY KEY);

-- The subdomains (competences) the domains' criteria weigh.
CREATE TABLE SubDominio (
    PK_SubDominio INTEGER PRIMARY KEY AUTOINCREMENT,
    Designacao TEXT NOT NULL,
    Abreviatura TEXT NOT NULL DEFAULT ''
);

-- A subdomain's criterion in a domain of a subject (year, module) of a course, per school year, organisation (0:
-- none) and application, with the dates it is assessed between and its weight per period (% of the final grade).
CREATE TABLE CriterioV2 (
    PK_CriterioV2 INTEGER PRIMARY KEY AUTOINCREMENT,
    IDCurriculo INTEGER NOT NULL,
    AnoLetivo INTEGER NOT NULL,
    IDOrganizacao INTEGER NOT NULL DEFAULT 0,
    AplicacaoOrigem TEXT NOT NULL,
    IDAno INTEGER NOT NULL DEFAULT 0,
    IDDisciplina INTEGER NOT NULL,
    IDGrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    IDTipoDisciplina INTEGER NOT NULL DEFAULT 0,
    IDModulo INTEGER NOT NULL DEFAULT 0,
    IDDominio INTEGER NOT NULL,
    IDSubDominio INTEGER NOT NULL,
    DataInicio TEXT,
    DataFim TEXT,
    Utilizador TEXT
);

CREATE TABLE PesoCriterioV2 (
    FK_CriterioV2 INTEGER NOT NULL REFERENCES CriterioV2 ON DELETE CASCADE,
    Periodo INTEGER NOT NULL,
    Peso REAL NOT NULL DEFAULT 0,
    PRIMARY KEY (FK_CriterioV2, Periodo)
);

-- Entered by the assessment module: a student's grade in a subdomain's criterion (a criterion so used stays).
CREATE TABLE AvaliacaoSubDominio (
    FK_CriterioV2 INTEGER NOT NULL REFERENCES CriterioV2,
    FK_Aluno INTEGER NOT NULL,
    Valor REAL
);

-- The percentage of the assessment (Inicio to Fim) that gives each qualitative grade (NotaQualitativa.Descricao) of a
-- course in a school year.
CREATE TABLE CorrespondenciaNiveisQualit (
    IDCurriculo INTEGER NOT NULL,
    AnoLetivo INTEGER NOT NULL,
    Nivel TEXT NOT NULL,
    Inicio TEXT NOT NULL DEFAULT '',
    Fim TEXT NOT NULL DEFAULT '',
    PRIMARY KEY (IDCurriculo, AnoLetivo, Nivel)
);

-- Assessment parameters and domains, difficulties and support

-- A subject's assessment parameters: of a course's matrix subject (FK_MatrizCurricular; a professional offer's with
-- NumeroOfertaCurso and school year 0), the course-wide ones (FK_Curso with FK_Disciplina 0: the "<Global>" row) and
-- the secondary ones by subject, option group and type (Secundario = 1). FK_Area: its domain (0: none); for a
-- professional offer a DominiosParaCriteriosProfissional.
CREATE TABLE ParametroAvaliacao (
    PK_ParametroAvaliacao INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_MatrizCurricular INTEGER NOT NULL DEFAULT 0,
    NumeroOfertaCurso INTEGER NOT NULL DEFAULT 0,
    FK_Curso INTEGER NOT NULL DEFAULT 0,
    FK_Disciplina INTEGER NOT NULL DEFAULT 0,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    FK_TipoDisciplina INTEGER NOT NULL DEFAULT 0,
    Secundario INTEGER NOT NULL DEFAULT 0,
    TipoParametro TEXT NOT NULL DEFAULT '',
    AnoLectivo INTEGER NOT NULL,
    Parametro TEXT NOT NULL,
    Ordem INTEGER NOT NULL DEFAULT 0,
    FK_Area INTEGER NOT NULL DEFAULT 0,
    App INTEGER NOT NULL DEFAULT 0,
    Utilizador TEXT
);
CREATE INDEX IX_ParametroAvaliacao ON ParametroAvaliacao (FK_MatrizCurricular, NumeroOfertaCurso, AnoLectivo);

-- The years of study a parameter applies to.
CREATE TABLE ParametroAvaliacaoAno (
    FK_ParametroAvaliacao INTEGER NOT NULL REFERENCES ParametroAvaliacao ON DELETE CASCADE,
    FK_NomeAnoEscolar INTEGER NOT NULL,
    Disponivel INTEGER NOT NULL DEFAULT 1,
    PRIMARY KEY (FK_ParametroAvaliacao, FK_NomeAnoEscolar)
);

-- The students' marks in a parameter (entered by the assessment module).
CREATE TABLE NotaParametro (
    FK_ParametroAvaliacao INTEGER NOT NULL REFERENCES ParametroAvaliacao,
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    Periodo INTEGER NOT NULL DEFAULT 0,
    Nota TEXT NOT NULL DEFAULT '',
    PRIMARY KEY (FK_ParametroAvaliacao, FK_Aluno, Periodo)
);

-- The secondary level's subjects take their parameters by 10.º/11.º/12.º year (ParametrosSecundario).
UPDATE NivelEnsino SET Tipos = Tipos || ',CreditosExtensaoEducativa' WHERE PK_NivelEnsino = 5;

-- The categories of learning difficulties of a course's subject in a school year, and their difficulties ("Apoios").
CREATE TABLE CategoriaDificuldade (
    PK_CategoriaDificuldade INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    FK_Disciplina INTEGER NOT NULL REFERENCES Disciplina,
    AnoLectivo INTEGER NOT NULL,
    Descricao TEXT NOT NULL
);

CREATE TABLE Dificuldade (
    PK_Dificuldade INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_CategoriaDificuldade INTEGER NOT NULL REFERENCES CategoriaDificuldade,
    Descricao TEXT NOT NULL
);

-- The students' support processes that name a difficulty (entered by the support module).
CREATE TABLE ProcessoApoioDificuldade (
    FK_Dificuldade INTEGER NOT NULL REFERENCES Dificuldade,
    FK_Aluno INTEGER NOT NULL REFERENCES Aluno,
    PRIMARY KEY (FK_Dificuldade, FK_Aluno)
);

-- area 8j: a course's special criteria (CriteriosGaldenix)

-- A parameter's subdomain (entered by the module that groups parameters into subdomains; '' when none).
ALTER TABLE ParametroAvaliacao ADD COLUMN SubDominio TEXT NOT NULL DEFAULT '';

-- A course's domain (AreaParametroCurriculoDisciplina) in a school year, with its weight in each year of study.
CREATE TABLE CriterioDominioCurso (
    PK_CriterioDominioCurso INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    AnoLectivo INTEGER NOT NULL,
    FK_Area INTEGER NOT NULL
);
CREATE TABLE CriterioDominioCursoPeso (
    FK_Criterio INTEGER NOT NULL REFERENCES CriterioDominioCurso ON DELETE CASCADE,
    FK_NomeAnoEscolar INTEGER NOT NULL,
    Peso TEXT NOT NULL,
    PRIMARY KEY (FK_Criterio, FK_NomeAnoEscolar)
);

-- A parameter (ParametroAvaliacao) of a course's subject and option group in a school year, with its weight in
-- each year of study.
CREATE TABLE CriterioParametroCurso (
    PK_CriterioParametroCurso INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    FK_Disciplina INTEGER NOT NULL,
    FK_GrupoOpcaoDisciplinar INTEGER NOT NULL DEFAULT 0,
    AnoLectivo INTEGER NOT NULL,
    FK_ParametroAvaliacao INTEGER NOT NULL
);
CREATE TABLE CriterioParametroCursoPeso (
    FK_Criterio INTEGER NOT NULL REFERENCES CriterioParametroCurso ON DELETE CASCADE,
    FK_NomeAnoEscolar INTEGER NOT NULL,
    Peso TEXT NOT NULL,
    PRIMARY KEY (FK_Criterio, FK_NomeAnoEscolar)
);

-- A course's mention and its abbreviation for each level (1 to 5) in a school year.
CREATE TABLE CriterioMencaoCurso (
    FK_Curso INTEGER NOT NULL REFERENCES Curso,
    AnoLectivo INTEGER NOT NULL,
    Valor INTEGER NOT NULL,
    Qualitativa TEXT NOT NULL DEFAULT '',
    Abreviatura TEXT NOT NULL DEFAULT '',
    PRIMARY KEY (FK_Curso, AnoLectivo, Valor)
);
