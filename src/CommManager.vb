''' <summary>
''' GlobalVars keeps one instance in comm; no member of it is called.
''' </summary>
Public Class CommManager
End Class
