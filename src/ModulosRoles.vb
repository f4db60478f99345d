Namespace Caltavan.Comun.BE

    ''' <summary>
    ''' One role-to-module pairing, built from a ModulosRoles row of Datos.xml.
    ''' </summary>
    Public Class ModulosRoles
        Public Property Rol As String
        Public Property Modulo As String
    End Class

End Namespace
