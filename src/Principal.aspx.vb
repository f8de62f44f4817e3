Imports System.Data.SqlClient

Public Class Principal
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Fills the grid with the pedidos of the client that Acceso stored in session, oldest first by
    ''' Fecha.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' *** Declaración y definición de varaibles ***
        Dim Sel As String
        Dim cn As SqlConnection

        ' *** Captura de datos ***
        Dim CliNum As Integer = CInt(Session("UsuNum"))
        lblCliNom.Text = CStr(Session("Nombre"))
        ' *** Lectura de datos ***
        cn = New SqlConnection(ConfigurationManager.ConnectionStrings("BRARORIA").ConnectionString)
        cn.Open()
        Sel = "SELECT Numero_pedido, Nombre, Status FROM Pedido " &
                "WHERE Cliente = @Cliente ORDER BY Fecha"
        Dim da As New SqlDataAdapter(Sel, cn)
        da.SelectCommand.Parameters.AddWithValue("@Cliente", CliNum)
        Dim ds As New DataSet

        da.Fill(ds)
        ' When the client has no pedidos, the grid is left unbound and no rows are shown from this
        ' query.
        If ds.Tables(0).Rows.Count > 0 Then
            grwVideo.DataSource = ds.Tables(0)
            grwVideo.DataBind()
        End If
        cn.Close()
    End Sub

    Protected Sub grwVideo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles grwVideo.SelectedIndexChanged
        ' The selected row's data key is used as the pedido number. Only a positive number is
        ' handed to Video.aspx, together with the client name shown on this page, through session.
        Dim PedNum As Integer = CInt(grwVideo.SelectedDataKey.Value)

        If PedNum > 0 Then
            Session("CliNom") = lblCliNom.Text
            Session("PedNum") = PedNum
            ' Without a second argument, Redirect ends the current response at this point.
            Response.Redirect("~/Video.aspx")
        End If
    End Sub
End Class
