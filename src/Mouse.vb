''' <summary>The type of mInitial.MouseSymbol, a field nothing reads.</summary>
Public Class Mouse
End Class
