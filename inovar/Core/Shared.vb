Namespace InovarMais.Core.Shared

    ''' <summary>The program's applications and areas: the key under which each saves its own settings.</summary>
    Public Enum AppItem
        INOVARMAIS
        InovarConfig
        InovarProfissional
        Inovar_Mais_Secundario
        Alunos
        Classificacao
        Criterios
        Cursos
        DesempenhoREF
        Disciplina
        EnsinoBasico
        Ensino_Basico
        GECAM
        GestaoCurricular
        GestaoTurmas
        Gestao_do_Curso_EstruturaDescricritivaProf
        IdentorMais
        Primario
        Profissional
        ProfissionalPorModulo
        Semestres
        Venus
    End Enum

    ''' <summary>The kind of a file handed to the user.</summary>
    Public Enum DownloadContentType
        PDF
        Excel
        ExcelXlsx
    End Enum

End Namespace

Namespace InovarAlunos.EmbeddedResources

    Public Enum MyResourcesIcons
        check_map_G16x16
        Collapse16A1
        Delete
        DeleteIcon24
        EditGrid
        Eliminar
        eliminarLock
        Erase16A1
        Erase16E1
        Expand16A1
        GridCancel16
        ImageEditor
        Lixo_P
        lupa1
        Sys_16x16_Delete
        view_16x16
    End Enum

    ''' <summary>The program's icons, by name; this build ships none, so each is a blank image.</summary>
    Public Class MyResources
        Public Shared Function GetIcon(icone As MyResourcesIcons) As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle
            Return New Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle(icone.ToString())
        End Function
    End Class

End Namespace
