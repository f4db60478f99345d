''' <summary>
''' Keeps the administrator role's name as a single compile-time constant string.
''' </summary>
Public Class Constantes

    Public Const RolAdministrador As String = "Administrador"

End Class
