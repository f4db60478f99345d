''' <summary>
''' Reads users and role modules from App_Data/Datos.xml and tells which modules the role of the
''' user held in session may see. ListarModulosxUsuario filters the ModulosRoles table by that role,
''' and ContieneModulo looks for one module name in the filtered list, so both need a signed-in user
''' in Session("User").
''' </summary>
Public Class Util

    ' Users and the modules of each role, from the data file that ships with the site.
    Public Shared Function Datos() As DataSet
        Dim ds As DataSet = New DataSet
        ds.ReadXml(HttpContext.Current.Server.MapPath("~/App_Data/Datos.xml"))
        Return ds
    End Function

    Public Shared Function TraerUsuario() As Usuarios
        Return CType(HttpContext.Current.Session("User"), Usuarios)
    End Function

    Public Shared Function ListarModulosxUsuario() As List(Of ModulosRoles)
        Dim lista As List(Of ModulosRoles) = New List(Of ModulosRoles)
        ' Datos() re-reads the whole file on every call.
        For Each fila As DataRow In Datos().Tables("ModulosRoles").Rows
            ' With no user in session TraerUsuario gives Nothing and .Rol throws; Equals is an
            ' exact, case-sensitive match.
            If fila("Rol").Equals(TraerUsuario.Rol) Then
                lista.Add(New ModulosRoles With {.Rol = fila("Rol"), .Modulo = fila("Modulo")})
            End If
        Next
        Return lista
    End Function

    Public Shared Function ContieneModulo(ByVal valor As String) As Boolean
        ' An empty list, or a name differing only in case, gives False.
        Return ListarModulosxUsuario().Exists(Function(m) m.Modulo = valor)
    End Function

End Class
