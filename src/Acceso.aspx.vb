Imports System.Data.OleDb

Public Class Acceso
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Looks up a Cliente row whose Alias and Contraseña both match the text boxes. On a match, the
    ''' client number and name go into session and the user is sent to Principal. Otherwise both
    ''' boxes are cleared and an alert script is registered.
    ''' </summary>
    Protected Sub btnEntrar_Click(sender As Object, e As EventArgs) Handles btnEntrar.Click
        Dim cn As OleDbConnection
        Dim cms As OleDbCommand
        Dim dr As OleDbDataReader
        Dim num As Integer
        Dim Sel As String

        cn = New OleDbConnection(ConfigurationManager.ConnectionStrings("BRARORIAOleDb").ConnectionString)
        cms = New OleDbCommand
        cn.Open()
        cms.Connection = cn
        cms.CommandType = Data.CommandType.Text
        Sel = "Select * FROM Cliente WHERE Alias = ? AND Contraseña = ?"
        cms.CommandText = Sel
        ' OleDb binds the ? placeholders by position, not by name, so these two parameters must
        ' stay in the same order as Alias and Contraseña in the query.
        cms.Parameters.AddWithValue("@Alias", txtUsuario.Text)
        cms.Parameters.AddWithValue("@Contrasena", txtClave.Text)
        dr = cms.ExecuteReader()
        If Not dr.Read Then
            txtUsuario.Text = ""
            txtClave.Text = ""
            ClientScript.RegisterStartupScript(Me.GetType(), "Error", "alert('¡ Error en la clave de entrada !');", True)
        Else
            num = dr.Item("Numero_cliente")
            Session("UsuNum") = num
            Session("Nombre") = dr.Item("Nombre")
            ' Passing False lets the method carry on, so the reader and connection are still
            ' closed below.
            Response.Redirect("~/Principal.aspx", False)
        End If
        dr.Close()
        cn.Close()
    End Sub
End Class
