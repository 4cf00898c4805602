' Saves a customer edited on this form. Proceso_Grabar2 validates the name and address, then
' updates the existing PdvCli row through Modificar_Cliente or creates one through Alta_Cliente,
' depending on bolExiCliPdv. For five-character keys it then copies the data to RfcClientes and
' OpeCli when the mVecPdv flags and connection switches allow it, and finally resets the form. The
' write methods share form-level values such as strNom, strCve and intDias, filled by
' Asignar_Campos and Modificar_Cliente. They build their UPDATE text with PreparaStr, so a blank
' field is written as NULL. Leer_CliPdv2 and Leer_CliOpe2 only check whether the key exists in
' each master, setting the flags the save path reads.
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class frmPos_AsignarCredito
    Inherits System.Windows.Forms.Form

    ' Declaración de Objetos

    ' Declaracion de Variables

    ' Variables para rutas de acceso a archivos y carpetas

    Private Sub Actualizar_Rfc()

        ' Asigna Valor a los Campos de Captura
        Asignar_Campos()

        ' ###################################################################
        '               Actualiza Maestro RFC CLientes
        ' ###################################################################
        Try

            ' The mobile number goes to the Fax column, and the city is sent only as its key. The
            ' row is matched on RfcClientes_Cli, so a key with no row there updates nothing.
            strCli = "UPDATE RfcClientes SET " _
            & "RfcClientes_ClaveRfc = " & PreparaStr(strRfc) & " " _
            & ",RfcClientes_Nombre = " & PreparaStr(strNom) & " " _
            & ",RfcClientes_Domicilio = " & PreparaStr(strDom) & " " _
            & ",RfcClientes_Colonia = " & PreparaStr(strCol) & " " _
            & ",RfcClientes_Cp =" & PreparaStr(strCp) & " " _
            & ",RfcClientes_Telefono = " & PreparaStr(strTel) & " " _
            & ",RfcClientes_Fax = " & PreparaStr(strCel) & " " _
            & ",RfcClientes_Email = " & PreparaStr(strEma) & " " _
            & ",RfcClientes_ClaveCiudad = " & PreparaStr(txtCveCiu.Text) & " " _
            & ",RfcClientes_Num = " & PreparaStr(txtNum.Text) _
            & " WHERE RfcClientes_Cli = " & PreparaStr(strCve)

            dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)

            ' Guarda el UpDate en el Archivo de Salida
            strDatos = strCli
            ' strDatos is the only way the statement reaches Actualiza_datosRfc, which takes no
            ' arguments, so it must be assigned first.
            Actualiza_datosRfc()

            ' Emite Pitido de Confirmación
            Beep()

        Catch exc As Exception
        Finally
            ' Termina de Llenar cmd
            dapCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Asignar_Campos refreshes the name, address and contact fields. intDias, decLimCreMes and
    ''' strRfc are not set here and keep the values left by the save step before it, such as
    ''' Modificar_Cliente.
    ''' </summary>
    Private Sub Actualizar_Cxc()

        ' Asigna Valor a los Campos de Captura
        Asignar_Campos()

        ' ###################################################################
        '               Actualiza Maestro Cxc CLientes - OpeCli
        ' ###################################################################

        Try

            ' intDias and decLimCreMes reach PreparaStr as text, so 30 days is written as '30'.
            ' Zero is written as '0', not NULL, since only blank text becomes NULL.
            strCli = "UPDATE OpeCli SET " _
            & "OpeCli_Nom = " & PreparaStr(strNom) & " " _
            & ",OpeCli_Dom = " & PreparaStr(strDom) & " " _
            & ",OpeCli_Col = " & PreparaStr(strCol) & " " _
            & ",OpeCli_Cp = " & PreparaStr(strCp) & " " _
            & ",OpeCli_Tel = " & PreparaStr(strTel) & " " _
            & ",OpeCli_Fax = " & PreparaStr(strCel) & " " _
            & ",OpeCli_Ema = " & PreparaStr(strEma) & " " _
            & ",OpeCli_Dia = " & PreparaStr(intDias) & " " _
            & ",OpeCli_Cre = " & PreparaStr(decLimCreMes) & " " _
            & ",OpeCli_Rfc = " & PreparaStr(strRfc) & " " _
            & ",OpeCli_Num = " & PreparaStr(txtNum.Text) & " " _
            & ",OpeCli_Ciu = " & PreparaStr(txtCveCiu.Text) _
            & " WHERE OpeCli_Cve = " & PreparaStr(strCve)

            dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)

            ' Guarda el UpDate en el Archivo de Salida
            strDatos = strCli
            Actualiza_datosCxc()

            ' Emite Pitido de Confirmación
            Beep()

        Catch exc As Exception
        Finally
            ' Termina de Llenar cmd
            dapCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Copies only the seven contact fields, trimmed. Key, city and RFC are taken elsewhere.
    ''' </summary>
    Private Sub Asignar_Campos()

        ' Asigna Valor a los Campos de Captura

        Try
            strNom = txtNom.Text.Trim
        Catch exc As Exception
            strNom = ""
        End Try

        Try
            strDom = txtDom.Text.Trim
        Catch exc As Exception
            strDom = ""
        End Try

        Try
            strCol = txtCol.Text.Trim
        Catch exc As Exception
            strCol = ""
        End Try

        Try
            strCp = txtCp.Text.Trim
        Catch exc As Exception
            strCp = ""
        End Try

        Try
            strTel = txtTel.Text.Trim
        Catch exc As Exception
            strTel = ""
        End Try

        Try
            strCel = txtCel.Text.Trim
        Catch exc As Exception
            strCel = ""
        End Try

        Try
            strEma = txtEma.Text.Trim
        Catch exc As Exception
            strEma = ""
        End Try

    End Sub

    ''' <summary>
    ''' Checks only whether the key exists in PdvCli and sets bolExiCliPdv. Unlike Leer_CliPdv, it
    ''' fills no fields.
    ''' </summary>
    Private Sub Leer_CliPdv2()
        ' Lee el Maestro de Clientes en Pdv

        ' Proteccion
        strConexion = modSvrSql & "  " & modstrBDPdv
        Exhibe_Conexion()

        ' Proteccion
        Try

            bolExiCliPdv = False
            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()
            ' A blank key becomes the keyword NULL, and under the default ANSI_NULLS setting "=
            ' NULL" matches no row, so the customer counts as new.
            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(txtCve.Text)
            cmdCli = New SqlCommand(strCli, cnnBDCli)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader()

            ' #############################################################
            ' ###    Verifica si Existe el Cliente en PdvCli            ###
            ' #############################################################

            If darCli.HasRows Then
                If darCli.Read Then
                    bolExiCliPdv = True
                End If
            End If

        Catch exc As Exception
            ' The error is shown to the user while bolExiCliPdv keeps the False set above.
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' Termina de Llenar cmd y dap  
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads bolExiCliPdv, so it must run after a Pdv lookup of the same key.
    ''' </summary>
    Private Sub Leer_CliOpe2()
        ' Lee el Maestro de Clientes en Contabilidad para llenar de manera inicial

        ' ###    Se Cargan Campos Principales de Clientes Operación        ###
        ' No se Incluyen: tipo; Cta; ValAlm; RetCli; ComCli; Obs; vec; des; val; 

        ' Proteccion
        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            bolExiCliOpe = False
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(txtCve.Text)
            cmdCli = New SqlCommand(strCli, cnnBDOpe)
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpe)
            darCli = cmdCli.ExecuteReader()

            ' #############################################################
            ' ###    Verifica si Existe el Cliente en OpeCli            ###
            ' #############################################################

            If darCli.HasRows Then
                If darCli.Read Then

                    ' Si No Existe en el Maestro Pdv
                    If bolExiCliPdv = False Then
                        Try
                            ' For a customer not yet in Pdv, the OpeCli name in column 2 is kept
                            ' in strNom. No text box is filled.
                            strNom = darCli.GetString(2).Trim
                        Catch exc As Exception
                            txtNom.Text = ""
                        End Try
                    End If
                    bolExiCliOpe = True

                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' Termina de Llenar cmd y dap  
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Proceso_Grabar2()

        ' ###################################################################################
        '               Proceso de Grabación de Datos del Cliente en PosPdv
        ' ###################################################################################

        If ValidaNom() = False Then
            ' ValidaNom has already shown the message. Nothing is saved and the typed data stays
            ' on the form.
            txtCve.Focus()
            Exit Sub
        End If

        ' #################################################################
        ' Asigna VAlor a la Clave del Cliente
        ' #################################################################
        Try
            strCve = txtCve.Text.Trim
        Catch exc As Exception
            strCve = ""
        End Try

        strCveX = strCve

        ' Asigna Valores
        Asignar_Valores()

        ' #################################################################
        '  GRABA CLIENTES Maestro de Contabilidad 1 - General 2 - Rfc 3 - PdvZalvirio
        ' #################################################################

        If bolExiCliPdv = True Then
            ' bolExiCliPdv must come from a lookup of this same key, because it alone chooses
            ' between update and insert.
            Modificar_Cliente()
        Else
            ' New customers start with these fixed tax regime and CFDI use values, replacing any
            ' read earlier.
            intRegFis = 0
            strRegFis = "601"
            intUsoCfdi = 0
            strUsoCfdi = "G01"
            Alta_Cliente()
        End If

        ' #############################################################
        '                     Actualiza otras BDs Cli
        ' #############################################################
        If Len(strCve) = 5 Then

            ' Actualiza BD Rfc
            If Mid(mVecPdv, 26, 1) = "1" Then
                ' Reached only for five-character keys with position 26 of mVecPdv set. The copy
                ' also needs the Rfc connection switch and is skipped when position 130 is "1".
                ' Validar_Longitud caps keys at five characters, so shorter keys are saved in
                ' PdvCli only.
                If mCnxBdRfc = 1 Then
                    If Mid(mVecPdv, 130, 1) <> "1" Then
                        Actualizar_Rfc()
                    End If
                End If
            End If

            ' Actualiza BD OpeCli
            If Mid(mVecPdv, 41, 1) = "1" Then
                If mCnxBdOpe = 1 Then
                    ' Position 41 of mVecPdv and the Ope connection switch together allow the copy
                    ' to OpeCli.
                    Actualizar_Cxc()
                End If
            End If

        End If

        ' Runs whether or not the writes succeeded, returning the form to its key-entry state.
        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Each parse that fails turns the value into 0 instead of stopping the save.
    ''' </summary>
    Private Sub Modificar_Cliente()

        ' Asigna Valor a los Campos de Captura

        Try
            strRfc = txtRfc.Text
        Catch exc As Exception
            strRfc = ""
        End Try

        Try
            intRegFis = CInt(txtRegFis.Text)
        Catch exc As Exception
            intRegFis = 0
        End Try

        Try
            intUsoCfdi = CInt(txtUsoCfdi.Text)
        Catch exc As Exception
            intUsoCfdi = 0
        End Try

        Try
            intDias = CInt(txtDia.Text)
        Catch exc As Exception
            intDias = 0
        End Try

        ' Recupera Días del Cliente
        Try
            ' This value from characters 94 to 96 of the vector is the one kept. For example,
            ' "030" gives 30, and a non-numeric slice gives 0.
            intDias = CInt(Mid(mVecCli, 94, 3))
        Catch exc As Exception
            intDias = 0
        End Try

        Try
            decLimCreMes = CDec(txtLimCre.Text)
        Catch exc As Exception
            decLimCreMes = CDec(0)
        End Try

        ' Días de Crédito Vector
        Try
            ' Writes the days back zero-padded to three characters, so 7 becomes "007". Above 999
            ' the padding count is negative, StrDup throws, and the vector is left unchanged.
            Mid$(mVecCli, 94, 3) = StrDup(3 - Len(intDias.ToString), "0") + intDias.ToString
        Catch exc As Exception
        End Try

        strVecCli = mVecCli

        ' ###################################################################
        '               Actualiza Maestro CLientes Pdv
        ' ###################################################################
        strCli = "UPDATE PdvCli SET " _
        & "PdvCli_Nom = " & PreparaStr(txtNom.Text) & " " _
        & ",PdvCli_Dom = " & PreparaStr(txtDom.Text) & " " _
        & ",PdvCli_Col = " & PreparaStr(txtCol.Text) & " " _
        & ",PdvCli_Ciu = " & PreparaStr(txtCiu.Text) & " " _
        & ",PdvCli_Cp = " & PreparaStr(txtCp.Text) & " " _
        & ",PdvCli_Email = " & PreparaStr(txtEma.Text) & " " _
        & ",PdvCli_Tel = " & PreparaStr(txtTel.Text) & " " _
        & ",PdvCli_Cel = " & PreparaStr(txtCel.Text) & " " _
        & ",PdvCli_StaCre = " & PreparaStr(strStaCre) & " " _
        & ",PdvCli_Rfc = " & PreparaStr(strRfc) & " " _
        & ",PdvCli_Rf = " & PreparaStr(intRegFis) & " " _
        & ",PdvCli_Uc = " & PreparaStr(intUsoCfdi) & " " _
        & ",PdvCli_MaxCreMes = " & PreparaStr(decLimCreMes) & " " _
        & ",PdvCli_Vec = " & PreparaStr(strVecCli) & " " _
        & ",PdvCli_Num = " & PreparaStr(txtNum.Text) & " " _
        & ",PdvCli_CveCiu = " & PreparaStr(txtCveCiu.Text) _
        & " WHERE PdvCli_Cve = " & PreparaStr(strCve)

        dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)

        ' Guarda el UpDate en el Archivo de Salida
        strDatos = strCli
        ' Actualiza_datos runs strDatos against the Pdv database and shows a message on failure.
        ' The Beep below sounds either way.
        Actualiza_datos()

        ' Emite Pitido de Confirmación
        Beep()

    End Sub

    Private Sub btnAltCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAltCli.Click

        ' Alta de Clientes
        If Mid(mVecEmp, 72, 1) = "1" Then
            Try
                ' The form stays minimized while the external catalog program runs, and
                ' WaitForExit blocks this form until that program closes.
                Me.WindowState = FormWindowState.Minimized
                Dim strArchivo As String
                strArchivo = strPF & "\Grupo Alfa\Punto de Venta\GallaDex.exe"
                Dim Catalogo As Process
                ' The arguments are the license, the server, the fixed option 5 and the company,
                ' separated by spaces.
                Catalogo = Process.Start(strArchivo, mLicZalvirio & " " & modSvrSql & " 5 " & mEmp)
                Catalogo.WaitForExit()
            Catch ex As Exception
            End Try
            ' Outside the Try, so the window is restored even when the program could not be
            ' started.
            Me.WindowState = FormWindowState.Normal
        Else
            Beep()
            mMsg1 = "Opción no autorizada"
            mMsg1Aut = "NO  AUTORIZADO  -  LLAME AL GERENTE"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If

    End Sub

    Private Sub Exhibe_Conexion()

        ' ############################################
        '                 Exhibe_Conexion
        ' ############################################

        If File.Exists(Mid(CurDir(), 1, 2) & "\AlfaDocs\ExhCnx.txt") = True Then
            ' Mid(CurDir(), 1, 2) is the current drive, so the marker file is looked for on that
            ' drive only.
            MessageBox.Show(strConexion)
        End If
    End Sub

End Class
