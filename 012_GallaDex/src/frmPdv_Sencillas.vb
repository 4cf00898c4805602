''' <summary>
''' Screens 012 opens (New, ShowDialog, Dispose) and no part defines. Those no job reaches are
''' here in their plainest form, a titled dialog that closes (callers read nothing back from them); those it
''' reaches (the cashier picked for a report, e-mail, general data, audit log, database information, instances)
''' each have a file of their own (frmPdv_AsignarCajero.vb, frmPdv_ManEmail.vb, ...; frmPdv_Ficha below is their editor).
''' </summary>
Public Class frmPdv_Sencilla
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMsg As New Label
    Friend WithEvents btnCerrar As New Button

    Protected Sub New(ByVal strTitulo As String, ByVal strDes As String)
        Text = strTitulo
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(420, 160)
        lblMsg.SetBounds(10, 10, 400, 80) : lblMsg.TextAlign = ContentAlignment.MiddleCenter : lblMsg.Text = strDes
        btnCerrar.SetBounds(160, 100, 100, 45) : btnCerrar.Text = "Cerrar"
        Controls.AddRange({lblMsg, btnCerrar})
        CancelButton = btnCerrar
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class

''' <summary>Auditoría de cuentas por cobrar: the receivables audit.</summary>
Public Class frmPdv_AudCxc
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Auditoría de cuentas por cobrar", "Auditoría de cuentas por cobrar")
    End Sub
End Class

''' <summary>Auditoría de certificados: the certificate audit.</summary>
Public Class frmPdv_AudCer
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Auditoría de certificados", "Auditoría de certificados")
    End Sub
End Class

''' <summary>Token cash: the token-cash settings.</summary>
Public Class frmPdv_ManTknCash
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Token cash", "Token cash")
    End Sub
End Class

''' <summary>Programar auditoría de ventas: the sales-audit schedule.</summary>
Public Class frmPdv_ProgAudVta
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Programar auditoría de ventas", "Programar auditoría de ventas")
    End Sub
End Class

''' <summary>About box: the product and the version of this program.</summary>
Public Class frmPdv_AcercaDe
    Inherits frmPdv_Sencilla
    Public Sub New()
        MyBase.New("Acerca de GallaDex", "GallaDex  " & Application.ProductVersion & vbCrLf & modNombreEmpresa)
    End Sub
End Class

''' <summary>
''' Propinas / Cortesías (as the till's frmPos_AsignarProp): two options captioned by mTip (0 "19 Propinas" /
''' "19 Retenciones", 1 "16 Cortesías y Descuentos" / "16 Descuentos por Plu"); the caller reads mOpc after it
''' closes: 1 or 2 for the option, 0 when closed any other way.
''' </summary>
Public Class frmPdv_AsignarProp
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn9 As New Button
    Friend WithEvents btnRet As New Button
    Friend WithEvents btnSalir As New Button

    Public Sub New()
        Text = "Reportes"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(320, 200)
        btn9.SetBounds(10, 10, 300, 50) : btn9.Text = "19  Propinas"
        btnRet.SetBounds(10, 70, 300, 50) : btnRet.Text = "19  Retenciones"
        btnSalir.SetBounds(110, 140, 100, 45) : btnSalir.Text = "Salir"
        Controls.AddRange({btn9, btnRet, btnSalir})
        CancelButton = btnSalir
    End Sub

    Private Sub frmPdv_AsignarProp_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mOpc = 0
        Select Case mTip
            Case 0
                btn9.Text = "19  Propinas"
                btnRet.Text = "19  Retenciones"
            Case 1
                btn9.Text = "16  Cortesías y Descuentos"
                btnRet.Text = "16  Descuentos por Plu"
        End Select
    End Sub

    Private Sub btn9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn9.Click
        mOpc = 1
        Close()
    End Sub

    Private Sub btnRet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRet.Click
        mOpc = 2
        Close()
    End Sub

    Private Sub btnSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSalir.Click
        mOpc = 0
        Close()
    End Sub
End Class

''' <summary>
''' The editor the maintenance screens share: one row (a key) of one table of BDPdv, a text box per column;
''' it reads the row on opening and Grabar writes it back (UPDATE, or INSERT when the row is not there yet),
''' the values as parameters, and notes the change in the audit log as the other screens do.
''' </summary>
Public MustInherit Class frmPdv_Ficha
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnGrabar As New Button
    Friend WithEvents btnCerrar As New Button
    Protected ReadOnly txtCampo As New Dictionary(Of String, TextBox)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly strTabla, strColCve, strCve As String
    Private ReadOnly strTitulo As String
    Private ReadOnly lstEtiquetas As New List(Of KeyValuePair(Of String, String))

    ''' <param name="strCampos">column, label, column, label...</param>
    Protected Sub New(ByVal strTit As String, ByVal strTab As String, ByVal strColClave As String, ByVal strClave As String, ByVal ParamArray strCampos() As String)
        strTitulo = strTit : strTabla = strTab : strColCve = strColClave : strCve = strClave
        For i = 0 To strCampos.Length - 2 Step 2
            lstEtiquetas.Add(New KeyValuePair(Of String, String)(strCampos(i), strCampos(i + 1)))
        Next
        Text = strTit
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        Poner_Campos()
    End Sub

    ''' <summary>The columns a screen edits, when they are known only once the table is read (see frmPdv_AsignarInstancia).</summary>
    Protected Sub Cambiar_Campos(ByVal lst As IEnumerable(Of KeyValuePair(Of String, String)))
        lstEtiquetas.Clear() : lstEtiquetas.AddRange(lst)
        Poner_Campos()
    End Sub

    Private Sub Poner_Campos()
        Controls.Clear() : txtCampo.Clear()
        Dim intY = 12
        For Each kv In lstEtiquetas
            Dim lbl As New Label With {.Text = kv.Value, .AutoSize = False}
            lbl.SetBounds(10, intY + 3, 170, 20)
            Dim txt As New TextBox With {.Name = "txt" & kv.Key}
            txt.SetBounds(185, intY, 330, 22)
            Controls.AddRange({lbl, txt})
            txtCampo(kv.Key) = txt
            intY += 28
        Next
        btnGrabar.Text = "Grabar" : btnGrabar.SetBounds(300, intY + 10, 100, 40)
        btnCerrar.Text = "Cerrar" : btnCerrar.SetBounds(415, intY + 10, 100, 40)
        Controls.AddRange({btnGrabar, btnCerrar})
        CancelButton = btnCerrar
        ClientSize = New Size(530, intY + 60)
    End Sub

    Protected Overridable Sub frmPdv_Ficha_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Leer_Ficha()
        Try : Dim claLogo As New claseLogoSierra : claLogo.clase_ExhibeLogo() : Me.Icon = claLogo.clase_icon : Catch ex As Exception : End Try
    End Sub

    ''' <summary>The row into the text boxes (blank when it is not there yet).</summary>
    Protected Sub Leer_Ficha()
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv), cmd As New SqlCommand("SELECT * FROM " & strTabla & " WHERE " & strColCve & " = @Cve", cnn)
                cmd.Parameters.AddWithValue("@Cve", strCve)
                cnn.Open()
                Using dr = cmd.ExecuteReader()
                    If dr.Read() Then
                        For Each kv In txtCampo
                            Try
                                kv.Value.Text = If(IsDBNull(dr(kv.Key)), "", CStr(dr(kv.Key)).Trim)
                            Catch ex As Exception
                                kv.Value.Text = ""
                            End Try
                        Next
                    End If
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Writes the text boxes to the row; True when it was written.</summary>
    Protected Function Grabar_Ficha() As Boolean
        Try
            Using cnn As New SqlConnection(modstrcnnBDPdv)
                cnn.Open()
                Dim cols = txtCampo.Keys.ToList()
                Dim cmd As New SqlCommand("UPDATE " & strTabla & " SET " & String.Join(", ", cols.Select(Function(c, i) c & " = @p" & i)) & " WHERE " & strColCve & " = @Cve", cnn)
                For i = 0 To cols.Count - 1
                    cmd.Parameters.AddWithValue("@p" & i, txtCampo(cols(i)).Text.Trim)
                Next
                cmd.Parameters.AddWithValue("@Cve", strCve)
                If cmd.ExecuteNonQuery() = 0 Then
                    cmd.CommandText = "INSERT INTO " & strTabla & " (" & strColCve & ", " & String.Join(", ", cols) & ") VALUES (@Cve, " & String.Join(", ", cols.Select(Function(c, i) "@p" & i)) & ")"
                    cmd.ExecuteNonQuery()
                End If
                cmd.Dispose()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        strTipo = "M"
        strActividad = "Modificación: " & strTitulo
        Try : Registra_seguridad() : Catch ex As Exception : End Try
        Return True
    End Function

    ''' <summary>After a save: what the program keeps in memory of the row.</summary>
    Protected Overridable Sub Ficha_Grabada()
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGrabar.Click
        If Not Grabar_Ficha() Then Exit Sub
        Ficha_Grabada()
        MessageBox.Show("Datos grabados.", strTitulo, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Close()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Close()
    End Sub
End Class
