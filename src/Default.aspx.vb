''' <summary>
''' Welcome page; each load hands its path text to the master page, which must be MasterPages_Logon.
''' </summary>
Public Class _Default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CType(Master, MasterPages_Logon).SetMapPath("Inicio > Bienvenida")
    End Sub

End Class
