Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class WebForm1
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Uses the pedido number set by Principal. It first reads the pedido name through OleDb, then
    ''' lists that pedido's .mp4 files through SqlClient.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cn As OleDbConnection
        Dim cms As OleDbCommand
        Dim dr As OleDbDataReader
        Dim PedNum As Integer
        Dim Sel As String
        Dim cnSql As SqlConnection

        lblCliNom.Text = Session("CliNom")
        PedNum = Session("PedNum")
        cn = New OleDbConnection(ConfigurationManager.ConnectionStrings("BRARORIAOleDb").ConnectionString)
        cn.Open()
        ' The Finally block closes the OleDb connection even if the query or the read fails.
        Try
            cms = New OleDbCommand
            cms.Connection = cn
            cms.CommandType = CommandType.Text
            Sel = "Select Nombre FROM Pedido WHERE Numero_pedido = ?"
            cms.CommandText = Sel
            cms.Parameters.AddWithValue("@Numero_pedido", PedNum)
            dr = cms.ExecuteReader()
            ' If no pedido has this number, lblPedNom keeps its existing text.
            If dr.Read() Then
                lblPedNom.Text = dr.Item("Nombre")
            End If
            dr.Close()
        Finally
            cn.Close()
        End Try

        ' *** Captura de datos ***
        lblCliNom.Text = CStr(Session("Nombre"))
        ' *** Lectura de datos ***
        cnSql = New SqlConnection(ConfigurationManager.ConnectionStrings("BRARORIA").ConnectionString)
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

        ' The selected row's data key is the Archivo file name from the list.
        NomVid = grwVideo.SelectedDataKey.Value
        If NomVid <> "" Then
            PedNum = CInt(Session("PedNum"))
            Response.ContentType = "video/mp4"
            ' Format pads the pedido number to five digits. For example, pedido 42 with clip.mp4
            ' ends the path with PEDIDO\PED00042\clip.mp4.
            Response.TransmitFile(arcdir & "\PEDIDO\PED" & Format(PedNum, "00000") & "\" & NomVid)
            ' Ending the response stops the page markup from being written after the video bytes.
            Response.End()
        End If
    End Sub
End Class
