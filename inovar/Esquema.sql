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

-- The qualitative grades of a school's teaching level (CurriculosService's NotasAvaliacaoQualitativa); a level of
-- instruments with no mentions starts from these.
CREATE TABLE IF NOT EXISTS NotaAvaliacaoQualitativa (
    PK_TipoAvaliacao INTEGER PRIMARY KEY AUTOINCREMENT,
    FK_Escola INTEGER NOT NULL REFERENCES Escola,
    FK_NivelEnsino INTEGER NOT NULL REFERENCES NivelEnsino,
    Valor TEXT NOT NULL,
    Descricao TEXT NOT NULL,
    NotaPositiva INTEGER NOT NULL DEFAULT 0,
    Ordem INTEGER NOT NULL DEFAULT 0,
    Activo INTEGER NOT NULL DEFAULT 1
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
