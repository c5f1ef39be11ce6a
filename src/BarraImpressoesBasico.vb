''' <summary>
''' The print bar at the foot of a screen: the buttons of the reports the screen configures (none until it does).
''' </summary>
Public Class BarraImpressoesBasico
    Inherits UserControlBase
End Class
