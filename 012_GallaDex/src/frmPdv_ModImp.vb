' Lets the user replace one printer with another in the PdvRef routing table. On load, the grid is
' filled from vwImp. Two buttons set intSel, which decides whether a grid click fills the source
' side (lblDe/strDe) or the destination side (lblPor/strPor). btnSustituir checks that both sides
' are chosen and asks for confirmation. It then stores the SQL in strDatos for Actualiza_datos,
' and on success writes an audit entry through Registra_seguridad. chkAct adds the PdvRef_Sta
' column to the update, with the value taken from chkSta.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmPdv_ModImp

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' This one connection is shared by the grid load and the update; each use ends with Close and
    ''' Dispose.
    ''' </summary>
    Dim cnnBDImp As New SqlConnection
    Dim dapImp As New SqlDataAdapter
    Dim cmdImp As New SqlCommand
    Dim darImp As SqlDataReader
    Dim dasImp As New DataSet
    Dim davImp As New DataView
    Dim datImp As New DataTable

    Dim strImp As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim blnActualizado As Boolean

    ''' <summary>
    ''' Holds 1 when a grid click fills the source printer and 2 when it fills the destination; only
    ''' the btnDe and btnPor handlers change it.
    ''' </summary>
    Dim intSel As Integer
    Dim strDe, strPor As String

    Dim strSta As String
    Dim strMsg As String

    ''' <summary>
    ''' Untyped, so it holds the DialogResult from MessageBox.Show and is compared later through
    ''' late binding.
    ''' </summary>
    Dim Respuesta

    Private Sub frmPdv_ModImp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblDe.Text = ""
        lblPor.Text = ""
        strDe = ""
        strPor = ""

        ' The grid is loaded before Exhibe_BtnDe, so the form opens in source-selection mode with
        ' intSel = 1.
        Call Exhibe_Grid()

        Call Exhibe_BtnDe()

        If mRes = 1 Then
            Dim resize As New claseResizeForm
            resize.ResizeForm(Me, mWidht, mHeight)
            ' ResizeGrid takes no argument, so the grid is handed over through mGrd before it is
            ' called.
            mGrd = Me.grdImp
            resize.ResizeGrid()
            CenterToScreen()
        End If

        Dim oLogo As New claseLogoSierra
        oLogo.clase_ExhibeLogo()

        ' If the logo or icon cannot be loaded, the error is ignored and the form keeps its
        ' defaults.
        Try
            PicLogo.Image = oLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = oLogo.clase_icon
        Catch ex As Exception
        End Try

        btnDe.Focus()

    End Sub

    Private Sub btnDe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDe.Click
        Call Exhibe_BtnDe()
    End Sub

    Private Sub btnPor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPor.Click
        Call Exhibe_BrnPor()
    End Sub

    Private Sub Exhibe_BtnDe()

        Try
            ' Mid(CurDir(), 1, 2) keeps only the drive of the current folder, for example "C:"
            ' from "C:\App", giving "C:\SierraDocs\...". The two images trade places with the
            ' other button's so the active mode stands out. A missing file is ignored, and intSel
            ' is still set.
            CambiaImagen(btnDe, Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Cuadrados\" & "19" & ".Bmp")
            CambiaImagen(btnPor, Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Cuadrados\" & "40" & ".Bmp")
        Catch ex As Exception
        End Try

        intSel = 1

    End Sub

    Private Sub Exhibe_BrnPor()

        Try
            CambiaImagen(btnDe, Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Cuadrados\" & "40" & ".Bmp")
            CambiaImagen(btnPor, Mid(CurDir(), 1, 2) + "\SierraDocs\Pdv\Botones\Cuadrados\" & "19" & ".Bmp")
        Catch ex As Exception
        End Try

        intSel = 2

    End Sub

    Private Sub CambiaImagen(ByVal ctlBoton As Control, ByVal strArchivo As String)
        ' The old image is disposed only after the new one is assigned, so the button always has
        ' an image, and the previous bitmap and its file lock are released.
        Dim imgAnterior As Image = ctlBoton.BackgroundImage
        ctlBoton.BackgroundImage = Image.FromFile(strArchivo)
        If imgAnterior IsNot Nothing Then imgAnterior.Dispose()
    End Sub

    Private Sub Exhibe_Grid()

        Try
            ' The connection string is set on every call because Dispose at the end of the
            ' previous use clears it.
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            strImp = "SELECT * FROM vwImp "

            dapImp.SelectCommand = New SqlCommand(strImp, cnnBDImp)

            dasImp = New DataSet
            dapImp.Fill(dasImp, "tabImp")

            datImp = dasImp.Tables("tabImp")

            If dasImp IsNot Nothing Then
                davImp = New DataView
                davImp = dasImp.Tables("tabImp").DefaultView
                grdImp.DataSource = davImp
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapImp.Dispose()
            dasImp.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try

        ' Runs after the Finally block, so the row count is shown even when the query failed.
        lblReg.Text = davImp.Count.ToString

    End Sub

    Private Sub grdImp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdImp.Click

        ' CurrentRowIndex is -1 when the grid has no current row. In that case, nothing is
        ' selected.
        If (grdImp.CurrentRowIndex <> -1) Then
            grdImp.Select(grdImp.CurrentRowIndex)
            Select Case intSel

                Case 1
                    lblDe.Text = davImp(grdImp.CurrentRowIndex).Item("aCve").ToString.Trim
                    strDe = davImp(grdImp.CurrentRowIndex).Item("aDes").ToString.Trim
                    ' Focus moves to the other button, but intSel does not change until that
                    ' button is clicked. Another grid click in the same mode overwrites the same
                    ' side.
                    btnPor.Focus()

                Case 2
                    lblPor.Text = davImp(grdImp.CurrentRowIndex).Item("aCve").ToString.Trim
                    strPor = davImp(grdImp.CurrentRowIndex).Item("aDes").ToString.Trim
                    btnDe.Focus()

            End Select
        End If

    End Sub

    Private Sub btnSustituir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSustituir.Click

        ' Unchecked gives "0" and checked gives "1"; this is the value written to PdvRef_Sta when
        ' chkAct is checked.
        Select Case chkSta.Checked
            Case False
                strSta = "0"
            Case True
                strSta = "1"
        End Select

        ' Both labels must hold a key before anything is written, so the update never runs with a
        ' null @De or @Por.
        If lblDe.Text = "" Then
            Beep()
            MessageBox.Show("Debe seleccionar impresora fuente", "No autorizado...", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnDe.Focus()
            Exit Sub
        End If

        If lblPor.Text = "" Then
            Beep()
            MessageBox.Show("Debe seleccionar impresora destino", "No autorizado...", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnPor.Focus()
            Exit Sub
        End If

        Beep()

        ' With chkAct checked, the prompt also states the status to be set. Checked chkSta (Sta =
        ' "1") reads as "No se habilita a imprimir".
        Select Case chkAct.Checked

            Case False
                Respuesta = MessageBox.Show("¿ Desea sustituir impresora en enrutamiento ?" & Chr(13) & "" & _
                "   " & lblDe.Text & "  " & strDe & "," _
                 & "  Por " & Chr(13) & "   " & lblPor.Text & "  " & strPor & Chr(13) & Chr(13) & "Confirmar...", _
                "Sustituir impresora en enrutamiento...", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            Case True
                Select Case chkSta.Checked
                    Case False
                        strMsg = "Impresora:  Se habilita a imprimir"
                    Case True
                        strMsg = "Impresora:  No se habilita a imprimir"
                End Select

                Respuesta = MessageBox.Show("¿ Desea sustituir impresora en enrutamiento ?" & Chr(13) & "" & _
                "   " & lblDe.Text & "  " & strDe & "," _
                 & "  Por " & Chr(13) & "   " & lblPor.Text & "  " & strPor & Chr(13) & strMsg & Chr(13) & Chr(13) & "Confirmar...", _
                "Sustituir impresora en enrutamiento...", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        End Select

        ' DialogResult.Yes and MsgBoxResult.Yes both have the value 6, so with Option Strict Off
        ' this comparison detects the Yes button.
        If Respuesta = MsgBoxResult.Yes Then

            ' Every routing row whose printer equals the source key is moved to the destination
            ' key. With chkAct checked, the same statement also sets the status on those rows.
            Select Case chkAct.Checked
                Case False
                    strImp = "UPDATE PdvRef SET PdvRef_Imp = @Por" & _
                    " WHERE PdvRef_Imp = @De"

                Case True
                    strImp = "UPDATE PdvRef SET PdvRef_Imp = @Por" & _
                     " ,PdvRef_Sta = @Sta" & _
                    " WHERE PdvRef_Imp = @De"
            End Select

            dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)

            ' The SQL reaches Actualiza_datos through the strDatos field rather than as a
            ' parameter.
            strDatos = strImp

            Call Actualiza_datos()
            ' If the update failed, the error has already been shown. The audit entry and the
            ' success message are skipped.
            If Not blnActualizado Then Exit Sub

            strMsg = "Se sutituyó impresora " & lblDe.Text & " " & strDe & " por " & lblPor.Text & " " & strPor
            ' strTipo and strActividad are the values Registra_seguridad hands to claRegSeg, so
            ' they must be set before the call.
            strTipo = "M"
            strActividad = "Modificación Impresora de comandas:  " & strMsg

            Select Case chkAct.Checked
                Case True
                    Select Case chkSta.Checked
                        Case False
                            strActividad = strActividad & "  -  Se habilita a imprimir"
                        Case True
                            strActividad = strActividad & "  -  No se habilita a imprimir"
                    End Select
            End Select

            Call Registra_seguridad()

            Beep()

            Select Case chkAct.Checked
                Case False

                    MessageBox.Show("Fue sustituida la impresora" & Chr(13) & _
                        "   " & lblDe.Text & "  " & strDe & "," & _
                        "  Por, " & Chr(13) & "   " & lblPor.Text & "  " & strPor & Chr(13) & Chr(13) & "Fin de proceso...", _
                    "Impresora sustituida...", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case True
                    Select Case chkSta.Checked
                        Case False
                            MessageBox.Show("Fue sustituida la impresora" & Chr(13) & _
                                "   " & lblDe.Text & "  " & strDe & "," & _
                                "  Por, " & Chr(13) & "   " & lblPor.Text & "  " & strPor & Chr(13) & Chr(13) & "Impresora: Se habilita a imprimir" & Chr(13) & Chr(13) & "Fin de proceso...", _
                            "Impresora sustituida...", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Case True
                            strActividad = strActividad & "  -  No se habilita a imprimir"
                            MessageBox.Show("Fue sustituida la impresora" & Chr(13) & _
                                "   " & lblDe.Text & "  " & strDe & "," & _
                                "  Por, " & Chr(13) & "   " & lblPor.Text & "  " & strPor & Chr(13) & Chr(13) & "Impresora: No se habilita a imprimir" & Chr(13) & Chr(13) & "Fin de proceso...", _
                            "Impresora sustituida...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Select
            End Select

        End If

    End Sub

    Private Sub Actualiza_datos()

        blnActualizado = False
        Try
            ' Errors are shown to the user and not rethrown; blnActualizado tells the caller
            ' whether the update ran.
            cnnBDImp.ConnectionString = modstrcnnBDPdv
            cnnBDImp.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDImp)
            ' @Sta is always added; it is used only by the statement built when chkAct is checked.
            ' Each value passes through PreparaStr, so blanks become DBNull.
            cmdDatos.Parameters.AddWithValue("@Por", PreparaStr(lblPor.Text))
            cmdDatos.Parameters.AddWithValue("@Sta", PreparaStr(strSta))
            cmdDatos.Parameters.AddWithValue("@De", PreparaStr(lblDe.Text))

            cmdDatos.ExecuteNonQuery()
            blnActualizado = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            cnnBDImp.Close()
            cnnBDImp.Dispose()
        End Try

    End Sub

    Sub Registra_seguridad()

        ' Copies the current user and the prepared strTipo/strActividad into claRegSeg before
        ' asking it to record the entry.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    ''' <summary>
    ''' Trims the value and turns an empty or whitespace-only string into DBNull. For example, "  P1
    ''' " gives "P1", and "   " gives DBNull.Value.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function

End Class
