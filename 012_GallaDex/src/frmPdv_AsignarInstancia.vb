''' <summary>
''' Parámetros > Instancias (in no part): the SQL servers of the other databases, kept in PdvPrm's row 0001 at
''' the places Leer_Parametros reads them from (35 certificates mSvrCer, 36 receptions mSvrRec, 42 RFC mSvrRfc,
''' 49 operation mSvrOpe, 69 receivables mSvrCxc, 88 web mSvrWeb, 91 payables mSvrCxp, 92 contracts mSvrCnt;
''' those past the base table are added by 010's upgrade, so they are taken from the table as it stands). The
''' caller reads the parameters again and rebuilds the connections (Leer_Parametros, Asignar_Cnx).
''' </summary>
Public Class frmPdv_AsignarInstancia
    Inherits frmPdv_Ficha

    Private Shared ReadOnly intCol() As Integer = {35, 36, 42, 49, 69, 88, 91, 92}
    Private Shared ReadOnly strDes() As String = {"Certificados", "Recepción", "RFC", "Operación", "Cuentas por cobrar", "Web", "Cuentas por pagar", "Contratos"}

    Public Sub New()
        MyBase.New("Asignar instancias", "PdvPrm", "PdvPrm_Cve", "0001")
        Dim lst As New List(Of KeyValuePair(Of String, String))
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv), cmd As New SqlCommand("SELECT * FROM PdvPrm WHERE PdvPrm_Cve = @Cve", cnn)
                cmd.Parameters.AddWithValue("@Cve", "0001")
                cnn.Open()
                Using dr = cmd.ExecuteReader()
                    For i = 0 To intCol.Length - 1
                        If intCol(i) < dr.FieldCount Then lst.Add(New KeyValuePair(Of String, String)(dr.GetName(intCol(i)), strDes(i)))
                    Next
                End Using
            End Using
        Catch ex As Exception
        End Try
        Cambiar_Campos(lst)
    End Sub
End Class
