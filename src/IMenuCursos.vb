' Contract for loading menus from a ConfiguracaoDeAcesso object.
Imports InovarServices.AcessoMenusAlunos

Public Interface IMenuCursos


  Sub Load(ByVal confp As ConfiguracaoDeAcesso)


End Interface
