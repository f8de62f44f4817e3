Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class WebForm1
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cn As OleDbConnection
        Dim cms As OleDbCommand
        Dim dr As OleDbDataReader
        Dim PedNum As Integer
        Dim Sel As String
        Dim cnSql As SqlConnection

        lblCliNom.Text = Session("CliNom")
        PedNum = Session("PedNum")
        cn = New OleDbConnection("Provider=SQLOLEDB.1;Password=<password>;Persist Security Info=True;User ID=sa;Initial Catalog=BRARORIA;Data Source=dbserver.example")
        cn.Open()
        cms = New OleDbCommand
        cms.Connection = cn
        cms.CommandType = CommandType.Text
        Sel = "Select Nombre FROM Pedido WHERE Numero_pedido = ?"
        cms.CommandText = Sel
        cms.Parameters.AddWithValue("@Numero_pedido", PedNum)
        dr = cms.ExecuteReader()
        dr.Read()
        lblPedNom.Text = dr.Item("Nombre")
        dr.Close()
        cn.Close()

        ' *** Captura de datos ***
        lblCliNom.Text = CStr(Session("Nombre"))
        ' *** Lectura de datos ***
        cnSql = New SqlConnection("Data Source=dbserver.example;Initial Catalog=BRARORIA;User ID=sa;Password=<password>")
        cnSql.Open()
        Sel = "SELECT Archivo FROM Pedido_archivo " &
                "WHERE Numero_pedido = @Numero_pedido AND Archivo LIKE '%.mp4' ORDER BY Archivo"
        Dim da As New SqlDataAdapter(Sel, cnSql)
        da.SelectCommand.Parameters.AddWithValue("@Numero_pedido", PedNum)
        Dim ds As New DataSet

        da.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            grwVideo.DataSource = ds.Tables(0)
            grwVideo.DataBind()
        End If
        cnSql.Close()
    End Sub

    Private Sub grwVideo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles grwVideo.SelectedIndexChanged
        Dim arcdir As String = "\\nas.example\SISTEMA\BRARORIA ARCHIVOS\Otros\"
        Dim PedNum As Integer
        Dim NomVid As String

        NomVid = grwVideo.SelectedDataKey.Value
        If NomVid <> "" Then
            PedNum = CInt(Session("PedNum"))
            Call Process.Start(arcdir & "\PEDIDO\PED" & Format(PedNum, "00000") & "\" & NomVid)
        End If
    End Sub
End Class
