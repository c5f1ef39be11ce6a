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
