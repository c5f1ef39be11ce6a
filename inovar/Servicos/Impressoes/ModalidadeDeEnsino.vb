Namespace InovarServices

    ''' <summary>The teaching modality a print bar is set for.</summary>
    Public Enum ModalidadeDeEnsino
        TODOS
        AllAll
    End Enum

End Namespace
