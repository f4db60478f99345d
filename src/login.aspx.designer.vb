Partial Public Class login

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected WithEvents txtUsuario As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents btnIngresar As Global.System.Web.UI.WebControls.Button

    Protected WithEvents lblMensaje As Global.System.Web.UI.WebControls.Label

End Class
