''' <summary>
''' Parámetros > Información (in no part): the database the back office works on (server, name, version the
''' upgrade left in PdvPrm_VerSvr, sales date) and its tables with how many rows each holds.
''' </summary>
Public Class frmPdv_ManInfoBd
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblInfo As New Label
    Friend WithEvents grdTab As New DataGridView
    Friend WithEvents btnCerrar As New Button

    Public Sub New()
        Text = "Información de la base de datos"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(520, 560)
        lblInfo.SetBounds(10, 10, 500, 90)
        grdTab.SetBounds(10, 105, 500, 400)
        grdTab.ReadOnly = True : grdTab.AllowUserToAddRows = False
        btnCerrar.SetBounds(410, 512, 100, 40) : btnCerrar.Text = "Cerrar"
        Controls.AddRange({lblInfo, grdTab, btnCerrar})
        CancelButton = btnCerrar
    End Sub

    Private Sub frmPdv_ManInfoBd_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Filled row by row as tables are counted; rows added before an error stay and are shown.
        Dim dat As New DataTable
        dat.Columns.Add("Tabla", GetType(String))
        dat.Columns.Add("Registros", GetType(Integer))
        ' These defaults let the label still be built when the query fails or row 0001 is missing,
        ' leaving the version and date blank.
        Dim strVer As String = "", datFec As Object = Nothing
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv)
                cnn.Open()
                Using cmd As New SqlCommand("SELECT PdvPrm_VerSvr, PdvPrm_FecVta FROM PdvPrm WHERE PdvPrm_Cve = @Cve", cnn)
                    cmd.Parameters.AddWithValue("@Cve", "0001")
                    Using dr = cmd.ExecuteReader()
                        If dr.Read() Then
                            strVer = If(IsDBNull(dr(0)), "", CStr(dr(0)).Trim)
                            ' Kept as the raw value so the label can test it for DBNull later.
                            datFec = dr(1)
                        End If
                    End Using
                End Using
                ' Names are read into a list first because the connection cannot run the COUNT
                ' commands while this reader is still open.
                Dim lstTab As New List(Of String)
                Using cmd As New SqlCommand("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE = 'BASE TABLE' ORDER BY TABLE_NAME", cnn)
                    Using dr = cmd.ExecuteReader()
                        While dr.Read()
                            lstTab.Add(CStr(dr(0)))
                        End While
                    End Using
                End Using
                For Each strTab In lstTab
                    ' The name is bracketed with any ] doubled, e.g. a]b becomes [a]]b], so it is
                    ' read as one identifier.
                    Using cmd As New SqlCommand("SELECT COUNT(*) FROM [" & strTab.Replace("]", "]]") & "]", cnn)
                        dat.Rows.Add(strTab, CInt(cmd.ExecuteScalar()))
                    End Using
                Next
            End Using
        Catch ex As Exception
            ' After an error, the label and grid are still filled with whatever was gathered.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Tablas is the number of rows added, so it falls short of the real table count if an
        ' error stopped the loop; the date is blank when missing or null.
        lblInfo.Text = "Servidor:  " & modSvrSql & vbCrLf & "Base de datos:  " & modstrBDPdv & vbCrLf &
                       "Versión:  " & strVer & vbCrLf &
                       "Fecha de venta:  " & If(datFec Is Nothing OrElse IsDBNull(datFec), "", CDate(datFec).ToShortDateString) & vbCrLf &
                       "Tablas:  " & dat.Rows.Count.ToString
        grdTab.DataSource = dat
        ' Icon loading errors are swallowed so they never block the screen.
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class
