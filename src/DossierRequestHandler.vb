''' <summary>
''' Represents the Dossier request handler.
''' </summary>
Public Class DossierRequestHandler

End Class
