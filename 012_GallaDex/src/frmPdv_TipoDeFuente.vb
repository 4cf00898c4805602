' Lets the user pick a font name for the point-of-sale parameters and saves it to the PdvPrm row
' with key 0001. On load, the combo box is filled from the .txt file names in a fonts folder and
' preset to the shared mFuente value, and each selection previews that font on btnFuente. Saving
' runs an UPDATE through Actualiza_datos. Only when the choice differs from mFuente does it log a
' security entry, and mFuente takes the new name only after that comparison.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo

Public Class frmPdv_TipoDeFuente
    Private cnnBDPdv As New SqlClient.SqlConnection

    Private dapPdv As New SqlClient.SqlDataAdapter
    Private cmdPdv As New SqlClient.SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New System.Data.DataSet
    Private davPdv As New System.Data.DataView
    Private datPdv As New DataTable

    Private strPdv As String
    Private strPrm As String
    Private dapPrm As New SqlClient.SqlDataAdapter

    Private cmdDatos As New SqlClient.SqlCommand
    Private darDatos As SqlDataReader
    Private strDatos As String

    Private strFuente As String

    Private strMsg As String
    ''' <summary>
    ''' bolCamSeg is set when the chosen font differs from mFuente, and bolActOk is set only after
    ''' the UPDATE has run without an exception.
    ''' </summary>
    Private bolCamSeg As Boolean
    Private bolActOk As Boolean


    Private Sub frmPdv_TipoDeFuente_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '29sep2013

        Carga_CmbFuente()
        strFuente = mFuente
        ' When the item is in the list, this raises SelectedIndexChanged, which sets strFuente
        ' again and shows the font preview.
        cmbFuente.SelectedItem = strFuente

        '29sep2014

        If mRes = 1 Then
            Dim FORMA As New claseResizeForm

            FORMA.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If
        '29sep2014

        Dim logosierra As New claseLogoSierra

        logosierra.clase_ExhibeLogo()

        Try
            PicLogo.Image = logosierra.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try

            Me.Icon = logosierra.clase_icon

        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmPdv_TipoDeFuente_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub cmbFuente_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFuente.SelectedIndexChanged

        Try
            ' SelectedItem is an Object, so Trim is late-bound; with no selection this throws, and
            ' the font falls back to Arial.
            strFuente = cmbFuente.SelectedItem.Trim

        Catch ex As Exception
            strFuente = "Arial"
        End Try

        btnFuente.Font = New System.Drawing.Font(strFuente, 12, FontStyle.Regular)

    End Sub
    Private Sub Grabar_Prm()

        Try

            strPrm = "UPDATE PdvPrm" _
                    & " SET" _
                    & " PdvPrm_Fue = @Fue" _
                    & " WHERE PdvPrm_Cve = @Cve"

            dapPrm.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDPdv)
            ' A blank font name is stored as NULL rather than an empty string.
            dapPrm.UpdateCommand.Parameters.AddWithValue("@Fue", If(strFuente.Trim = "", CObj(DBNull.Value), CObj(strFuente.Trim)))
            dapPrm.UpdateCommand.Parameters.AddWithValue("@Cve", "0001")

            strDatos = strPrm
            Actualiza_datos()
            ' A failed update has already been reported by Actualiza_datos, so logging and
            ' updating mFuente are skipped.
            If Not bolActOk Then Exit Sub

            '25ago2013 ----
            Verificar_CambiosSeg()

            If bolCamSeg Then

                Asignar_VecSeg()
                strTipo = "M"
                strActividad = "Modificación Parámetros:  " & strMsg
                Registra_seguridad()

            End If
            '25ago2013 ----

            mFuente = strFuente

            Beep()


        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapPdv.Dispose()

        End Try

    End Sub
 
    Private Sub Actualiza_datos()
        bolActOk = False
        Try

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
            ' Parameters are copied from the adapter's UpdateCommand onto a new command, and only
            ' that new command is executed.
            For Each prm As SqlClient.SqlParameter In dapPrm.UpdateCommand.Parameters
                cmdDatos.Parameters.AddWithValue(prm.ParameterName, prm.Value)
            Next
            cmdDatos.ExecuteNonQuery()
            bolActOk = True

        Catch ex As System.Exception

            System.Windows.Forms.MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            cmdDatos.Dispose()
            ' The connection is closed on success or failure, so the next call can set the
            ' connection string and open it again.
            cnnBDPdv.Close()

        End Try

    End Sub

    '25ago2013
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

        '.Tipo = C(reacion, etc),
        '.Actividad = Texto libre que describe la Actividad de Seguridad,

    End Sub

    Private Sub Verificar_CambiosSeg()

        bolCamSeg = False

        '28ago2013
        If strFuente <> mFuente Then bolCamSeg = True

    End Sub

    Private Sub Asignar_VecSeg()
        bolCamSeg = False
        strMsg = ""

        '28ago2013
        If strFuente <> mFuente Then strMsg = strMsg & " TipoFuente:" & strFuente & "" : bolCamSeg = True

    End Sub
    '24oct2013
    Private Sub Carga_CmbFuente()
        Dim f As String
        Try
            For Each f In My.Computer.FileSystem.GetFiles("c:\SierraDocs\Pdv\Fonts")
                ' Removes the folder prefix and the extension, so
                ' "c:\SierraDocs\Pdv\Fonts\Arial.txt" becomes "Arial".
                f = Replace(f, "c:\SierraDocs\Pdv\Fonts\", "")
                f = Replace(f, ".txt", "")

                cmbFuente.Items.Add(f)
            Next
        Catch ex As Exception
        End Try


    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click

        Grabar_Prm()

        ' The form closes even if the save failed, because Grabar_Prm reports errors in a message
        ' box and returns normally.
        Me.Close()

    End Sub

End Class
