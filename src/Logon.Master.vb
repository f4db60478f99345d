' Builds the logged-in page frame: on first load it shows the session user and client IP, or sends
' visitors with no session user to the login page. It then trims the menu by role.
' Non-administrators lose every second-level link whose Value is not a permitted module, and
' top-level entries 1 to 6 are dropped once they have no children left. Logout clears the session
' user, and content pages can set the path label through SetMapPath.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Caltavan.Comun.BE

Partial Public Class MasterPages_Logon
    Inherits System.Web.UI.MasterPage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Not IsPostBack) Then

            If Session("User") IsNot Nothing Then
                Dim objUss As Usuarios = CType(Session("User"), Usuarios)
                ' Appends the user name to whatever text the label already holds, so the markup
                ' supplies the prefix.
                lblUser.Text = lblUser.Text + objUss.Usuario
                lblIP.Text = "Direccion IP : " + Request.UserHostAddress
            Else
                ' Redirect ends the response here, so Permisos is reached only when a user is in
                ' session.
                Response.Redirect("~/login.aspx")
            End If
            Permisos()
        End If
    End Sub

    Protected Sub Permisos()
        ' Compared in lower case, so role casing does not matter; administrators keep the full
        ' menu.
        If Util.TraerUsuario.Rol.ToLower.Equals(Constantes.RolAdministrador.ToLower) = False Then
            Dim NodosOcultar As List(Of MenuItem) = New List(Of MenuItem)
            Dim listModulosPermitidos As List(Of ModulosRoles) = New List(Of ModulosRoles)
            listModulosPermitidos = Util.ListarModulosxUsuario()

            'RECORRO EL PRIMER MENÚ PARA MUESTRA EL PRIMER NIVEL Y VALIDA LOS MODULOS DEL SEGUNDO NIVEL.
            For Each itemPrincipal As MenuItem In mnPage.Items
                'RECORRO LOS HIJOS DEL PRIMER NIVEL DEL MENU PARA VALIDAR EL PERMISO
                For Each itemSegundoNivel As MenuItem In itemPrincipal.ChildItems
                    'SI EL ITEM NO COINCIDE CON LOS MODULOS DEL ROL NO SE MUESTRA EL ENLACE, CASO CONTRARIO SI.
                    If Util.ContieneModulo(itemSegundoNivel.Value) = False Then
                        ' Nodes are gathered and removed after the loops, because removing from
                        ' ChildItems while enumerating it would break the For Each.
                        itemSegundoNivel.Enabled = False
                        NodosOcultar.Add(itemSegundoNivel)
                    End If
                Next
            Next

            ' Each hidden node is removed from whichever of top-level items 1 to 6 holds it;
            ' children of item 0 are only disabled.
            For Each val In NodosOcultar
                mnPage.Items(1).ChildItems.Remove(val)
                mnPage.Items(2).ChildItems.Remove(val)
                mnPage.Items(3).ChildItems.Remove(val)
                mnPage.Items(4).ChildItems.Remove(val)
                mnPage.Items(5).ChildItems.Remove(val)
                mnPage.Items(6).ChildItems.Remove(val)
            Next

            ' The list is reused to collect the top-level entries that were left empty.
            NodosOcultar.Clear()

            Dim TotalNodos As Integer = 0

            'VALIDA SI LOS NODOS(ITNES DEL MENU TIENEN HIJOS SI ES 0 SE ELIMINAN).
            TotalNodos = mnPage.Items(1).ChildItems.Count 'ADMIN. DOCUMENTARIA
            If TotalNodos.Equals(0) Then
                NodosOcultar.Add(mnPage.Items(1))
            End If

            TotalNodos = mnPage.Items(2).ChildItems.Count 'DOCUMENTACION
            If TotalNodos.Equals(0) Then
                NodosOcultar.Add(mnPage.Items(2))
            End If

            TotalNodos = mnPage.Items(3).ChildItems.Count 'TRAMITE DOCUMENTARIO
            If TotalNodos.Equals(0) Then
                NodosOcultar.Add(mnPage.Items(3))
            End If

            TotalNodos = mnPage.Items(4).ChildItems.Count 'ADMINISTRACIÓN
            If TotalNodos.Equals(0) Then
                NodosOcultar.Add(mnPage.Items(4))
            End If
            TotalNodos = mnPage.Items(5).ChildItems.Count 'DOCUM. ADMINISTRATIVA
            If TotalNodos.Equals(0) Then
                NodosOcultar.Add(mnPage.Items(5))
            End If
            TotalNodos = mnPage.Items(6).ChildItems.Count 'CERTIFICADOS
            If TotalNodos.Equals(0) Then
                NodosOcultar.Add(mnPage.Items(6))
            End If

            ' Removal waits until all six counts are taken, because removing item 1 first would
            ' shift old item 2 to index 1 and skew the later checks.
            For Each val In NodosOcultar
                mnPage.Items.Remove(val)
            Next
        End If
    End Sub

    Protected Sub lbtn_CerrarSesion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles hplLogout.Click
        ' Clearing the session user makes Page_Load redirect on any later page.
        Session("User") = Nothing
        Response.Redirect("~/login.aspx?FromMP=true")
    End Sub

    Public Sub SetMapPath(ByVal map As String)
        lblMapPath.Text = map
    End Sub

End Class
