''' <summary>
''' Duplicar tablero (AltaTableros' "Duplicar"; the caller reloads its grid afterwards): board txtOri is copied
''' to the new board txtDes with the description txtNom, its PdvTbt row and its buttons (PdvTbc, keyed board
''' + button as AltaTableros' Grabar_Cardex keys them). Written from its caller and its sibling screens; not
''' frmPdv_DupTabPre, which copies a price table between PLU price columns.
''' </summary>
Public Class frmPdv_DupTab
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtOri As New TextBox With {.MaxLength = 3}
    Friend WithEvents txtDes As New TextBox With {.MaxLength = 3}
    Friend WithEvents txtNom As New TextBox With {.MaxLength = 40}
    Friend WithEvents btnOk As New Button With {.Text = "Duplicar"}
    Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}
    ''' <summary>
    ''' Marks which box stopped the copy; both are cleared at the start of each attempt.
    ''' </summary>
    Friend ErrorProv As New ErrorProvider

    Public Sub New()
        Text = "Duplicar tablero"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(430, 170)
        Dim y = 12
        For Each par In {New KeyValuePair(Of String, Control)("Tablero origen", txtOri), New KeyValuePair(Of String, Control)("Tablero nuevo", txtDes), New KeyValuePair(Of String, Control)("Descripción", txtNom)}
            Controls.Add(New Label With {.Text = par.Key, .Left = 10, .Top = y + 3, .Width = 110})
            ' Rows are 32 px apart; the description box is wider than the two keys.
            par.Value.SetBounds(125, y, If(par.Value Is txtNom, 280, 60), 22)
            Controls.Add(par.Value)
            y += 32
        Next
        btnOk.SetBounds(200, 115, 100, 40) : btnCerrar.SetBounds(310, 115, 100, 40)
        Controls.AddRange({btnOk, btnCerrar})
        AcceptButton = btnOk : CancelButton = btnCerrar
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Duplicar_Tablero()
    End Sub

    ''' <summary>Copies board txtOri to txtDes (keys padded to 3 digits); refuses a missing origin or an existing target.</summary>
    Friend Sub Duplicar_Tablero()
        ' Left-pads with zeros to 3 characters: "7" becomes "007", "12" becomes "012", and "123"
        ' stays as it is.
        Dim strOri = StrDup(Math.Max(0, 3 - Len(txtOri.Text.Trim)), "0") & txtOri.Text.Trim
        Dim strDes = StrDup(Math.Max(0, 3 - Len(txtDes.Text.Trim)), "0") & txtDes.Text.Trim
        ErrorProv.SetError(txtOri, "") : ErrorProv.SetError(txtDes, "")
        ' Compares after padding, so an origin of "7" and a target of "007" are refused as the
        ' same board.
        If txtDes.Text.Trim = "" OrElse strDes = strOri Then
            Beep() : ErrorProv.SetError(txtDes, "Clave de tablero inválida") : Exit Sub
        End If
        Using cnnBD As New SqlConnection(modstrcnnBDPdv)
            Try
                cnnBD.Open()
                ' The origin is read before anything is written, so a missing board stops with
                ' nothing inserted.
                Dim datTbt = Leer("SELECT * FROM PdvTbt WHERE PdvTbt_Cve = @Cve", strOri, cnnBD)
                If datTbt.Rows.Count = 0 Then
                    Beep() : ErrorProv.SetError(txtOri, "No existe el tablero") : Exit Sub
                End If
                ' The target is checked before any insert, so an existing board is never added to.
                If Leer("SELECT * FROM PdvTbt WHERE PdvTbt_Cve = @Cve", strDes, cnnBD).Rows.Count > 0 Then
                    Beep() : ErrorProv.SetError(txtDes, "El tablero ya existe") : Exit Sub
                End If
                Dim rowTbt = datTbt.Rows(0)
                ' The origin row is reused as the new row: only the key changes, and the
                ' description changes only when one is typed.
                rowTbt("PdvTbt_Cve") = strDes
                If txtNom.Text.Trim <> "" Then rowTbt("PdvTbt_Des") = txtNom.Text.Trim
                Insertar("PdvTbt", rowTbt, cnnBD)
                ' Each button's key is rebuilt as new board plus trimmed button: board "012",
                ' button "05" gives "01205". Inserts run one by one, so if one fails, the rows
                ' already inserted stay and the error is shown.
                For Each rowTbc As DataRow In Leer("SELECT * FROM PdvTbc WHERE PdvTbc_Tab = @Cve", strOri, cnnBD).Rows
                    rowTbc("PdvTbc_Cve") = strDes & CStr(rowTbc("PdvTbc_Btn")).Trim
                    rowTbc("PdvTbc_Tab") = strDes
                    Insertar("PdvTbc", rowTbc, cnnBD)
                Next
                ' Registra_seguridad logs whatever strTipo and strActividad hold, so both are set
                ' first.
                strTipo = "A"
                strActividad = "Duplicar tablero:  " & strOri & " a " & strDes
                Registra_seguridad()
                Beep()
                MessageBox.Show("Tablero " & strDes & " registrado", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtOri.Text = "" : txtDes.Text = "" : txtNom.Text = ""
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Shared Function Leer(ByVal strSql As String, ByVal strCve As String, ByVal cnnBD As SqlConnection) As DataTable
        Dim dat As New DataTable
        Using dap As New SqlDataAdapter(strSql, cnnBD)
            dap.SelectCommand.Parameters.AddWithValue("@Cve", strCve)
            dap.Fill(dat)
        End Using
        Return dat
    End Function

    ''' <summary>Inserts a copy of the row, column by column, with its values as parameters.</summary>
    Private Shared Sub Insertar(ByVal strTabla As String, ByVal row As DataRow, ByVal cnnBD As SqlConnection)
        ' Column names and @p parameters follow the same order, so row(i) lands in column i:
        ' columns A and B give "INSERT INTO T (A,B) VALUES (@p0,@p1)".
        Dim cols = row.Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToList
        Using cmd As New SqlCommand("INSERT INTO " & strTabla & " (" & String.Join(",", cols) & ") VALUES (" & String.Join(",", cols.Select(Function(c, i) "@p" & i)) & ")", cnnBD)
            For i = 0 To cols.Count - 1
                cmd.Parameters.AddWithValue("@p" & i, row(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
