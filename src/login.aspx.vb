' Stand-in for the larger program's sign-in: a user name found in App_Data/Datos.xml signs in,
' with no password and no directory.
Partial Public Class login
    Inherits System.Web.UI.Page

    Protected Sub btnIngresar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIngresar.Click
        For Each fila As DataRow In Util.Datos().Tables("Usuarios").Rows
            If fila("Usuario").Equals(txtUsuario.Text) Then
                Session("User") = New Usuarios With {.Usuario = fila("Usuario"), .Rol = fila("Rol")}
                Response.Redirect("~/Default.aspx")
            End If
        Next
        lblMensaje.Text = "Usuario no registrado"
    End Sub

End Class
