''' <summary>
''' A report of a print bar (BarraImpressoesBasico, BarraImpressoesHelper): its button shows Nome, and a click
''' draws the rows of DaDados under Titulo into a PDF (through the report engine) handed to the user.
''' </summary>
Public Interface IAmReportButton
    ''' <summary>The report's code, the button's text and the PDF's file name (e.g. "EB208").</summary>
    ReadOnly Property Nome As String
    ''' <summary>The report's heading, also the button's tooltip.</summary>
    ReadOnly Property Titulo As String
    ''' <summary>The report's rows; their columns' captions head the table. No rows: nothing to print.</summary>
    Function DaDados() As DataTable
End Interface
