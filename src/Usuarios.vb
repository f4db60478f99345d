Namespace Caltavan.Comun.BE

    ''' <summary>
    ''' A signed-in user and role; login stores one in Session("User").
    ''' </summary>
    Public Class Usuarios
        Public Property Usuario As String
        Public Property Rol As String
    End Class

End Namespace
