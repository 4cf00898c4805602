Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Partial Public Class frmPos_ReimprimirComandas
    Inherits System.Windows.Forms.Form

    Private Sub Asignar_Prop_a_Tc()

        Dim ex As Exception

        'SI EL PRODUCTO NO ES SERVICIO A DOMICILLIO
        For intJ = 0 To davCdx2.Count - 1

            ' Only rows whose aPlu starts with "92" get aDls, set to aPro as text in "#,##0.00"
            ' form; for example 1234.5 becomes "1,234.50". If aPro will not convert, aDls keeps
            ' its old value.
            If Mid(CStr(davCdx2.Item(intJ).Item("aPlu")), 1, 2) = "92" Then
                Try
                    'LO ACTUALIZAMOS EL PRECIO AL DESGLOSADO A DOLARES 
                    davCdx2.Item(intJ).Item("aDls") = Format(CDec(davCdx2.Item(intJ).Item("aPro")), "#,##0.00").ToString
                Catch ex
                End Try
            End If

        Next intJ

    End Sub

    Private Sub lblPluPag_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnEnviar_Click(sender As Object, e As EventArgs) Handles btnEnviar.Click

        frmPos_Envio.Show("Envío en proceso...")

        cnnBDCta.ConnectionString = modstrcnnBDPdv
        cnnBDCta.Open()

        'ACTUALIZAMOS DESAPARTADO 
        Try

            ' This frees table intPtr by setting its status to '0'. If it fails, the error is
            ' dropped and the items are still queued.
            strCta = "UPDATE PdvCtaTab SET PdvCtaTab_Sta = " & PreparaStr("0") & " WHERE PdvCtaTab_Cve = " & PreparaStr(CStr(intPtr))
            dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
            strDatos = strCta

            Actualiza_datos()

        Catch ex As Exception

        End Try

        'ACTUALIZA DETALLES A REENVÍO 

        strHor = Format(Now(), "HH:mm").ToString

        For intK = 0 To davCdx.Count - 1

            'RECOGEMOS PROPIEDADES DE CADA RENGLON DE LA CUENTA
            Try
                strPlu = CStr(davCdx.Item(intK).Item("aPlu"))
            Catch ex As Exception
                strPlu = ""
            End Try

            Try
                decCan = CDec(davCdx.Item(intK).Item("aCan"))
            Catch ex As Exception
                decCan = 0
            End Try

            'GUARDAMOS INFORMACIÓN EN A LA CUENTA FÍSICO
            Try
                ' No column list is given, so the eight values must follow the table's column
                ' order. Every row gets the same HH:mm time, taken once before the loop. A row
                ' whose aPlu cannot be read is stored with NULL, and a bad aCan is stored as '0'.
                strCta = "INSERT INTO PdvReEnv VALUES (" & PreparaStr(strHor) & "," & PreparaStr(mEmp) & "," & PreparaStr(strEmp) & "," & PreparaStr(mCta) & "," & PreparaStr(CStr(decCan)) & "," & PreparaStr(strPlu) & "," & PreparaStr(mPos) & "," & PreparaStr(mLoc) & ")"
                dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
                strDatos = strCta

                ' Each insert has its own Try, so a failed row is skipped and the rest are still
                ' queued.
                Actualiza_datos()

            Catch ex As Exception

            End Try

        Next

        cnnBDCta.Close()
        cnnBDCta.Dispose()

        Cursor.Current = Cursors.Default()

        lblSel.Visible = False

        'OCULTAMOS VENTANA AUTO CERRABLE DE AVISO EN ESPERA 
        System.Threading.Thread.Sleep(1000)
        frmPos_Envio.Hide()


        Me.Close()

    End Sub


    Private Sub Enviar_Email()

        Cursor.Current = Cursors.WaitCursor()

        Try

            bolInter = False
            Try
                mNomEmp = mNomEmp.Trim
            Catch ex As Exception
                mNomEmp = ""
            End Try
            ' Only a value of 1 turns SSL off; 0 and any other value turn it on.
            intSsl = mSegSmtp

            'REVISAMOS SEGURIDAD DE SSL
            Select Case intSsl
                Case 0 : bolSsl = True
                Case 1 : bolSsl = False
                Case Else : bolSsl = True
            End Select

            Try

                Dim adjunto As Net.Mail.Attachment
                Dim cliSMTP As New Net.Mail.SmtpClient
                Dim email As New Net.Mail.MailMessage

                'CONFIGURAR LA CUENTA DE CORREO 
                cliSMTP.Credentials = New Net.NetworkCredential(mDeEmi, mPswEmi)
                cliSMTP.Port = mPtoSmtp
                cliSMTP.Host = mSvrSmtp
                cliSMTP.EnableSsl = bolSsl

                email = New Net.Mail.MailMessage

                'DEFINIMOS DE QUIEN A QUIEN, SE DEBE LLEMAR FACTURAS
                With email

                    .From = New Net.Mail.MailAddress(mDeEmi)
                    .To.Add(mEmail)
                    ' The subject is "Ticket", the folio and the business name, with two spaces
                    ' between each part.
                    .Subject = "Ticket  " & strFolTxt & "  " & mNomEmp 'FORMATO PARA ASUNTO: Ticket XXXXXX 
                    .Body = "Nota de consumo"
                    'AGREGAMOS CORREO CON SU ADJUNTO
                    bolEmail = False

                    'AGREGAMOS DOCUMENTO PDF DE LA FACTURA FIEL
                    mRep = strPath & strNota
                    Try
                        adjunto = New Net.Mail.Attachment(mRep)
                        .Attachments.Add(adjunto)
                        bolEmail = True
                    Catch ex As Exception
                    End Try

                End With

                ' Nothing is sent unless the PDF at strPath & strNota was attached. bolInter
                ' becomes True only after Send returns without error.
                If bolEmail = True Then
                    Try
                        cliSMTP.Send(email)
                        bolInter = True
                        email.Attachments.Dispose()

                    Catch ex As Exception

                    End Try
                End If
                email.Dispose()
                cliSMTP.Dispose()

            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default

    End Sub


    Private Sub Cargar_OtrosBotones()

        ' Only slot 1 is set here. Styling a slot that holds Nothing fails inside each Try and is
        ' skipped.
        intB7(1) = btnSalir

    End Sub

    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()

        For intI = 0 To davBas7.Count - 1

            'RECOGEMOS PROPIEDADES DE CADA BOTON 
            Try

                intBtn = CInt(davBas7.Item(intI).Item("aBtn"))

            Catch ex As Exception
                intBtn = 0
            End Try

            ' These stored aBtn codes map to slots 1 to 5 of intB7, and any other code is ignored.
            ' Asignar_Boton reads row intI, so intI must still hold the current loop index.
            Select Case intBtn

                Case 58

                    intBtn = 1
                    Asignar_Boton()

                Case 40

                    intBtn = 2
                    Asignar_Boton()

                Case 28

                    intBtn = 3
                    Asignar_Boton()

                Case 35

                    intBtn = 4
                    Asignar_Boton()

                Case 41

                    intBtn = 5
                    Asignar_Boton()


            End Select

        Next

    End Sub


    ''' <summary>
    ''' If a column is missing or will not convert, the defaults are: no text, no image, text shown
    ''' (0), white letters (1), size 4 and bold (1).
    ''' </summary>
    Private Sub Asignar_Boton()

        Try
            strTxt = CStr(davBas7.Item(intI).Item("aTxt").Trim)
        Catch ex As Exception
            strTxt = ""
        End Try

        Try
            strAdj = CStr(davBas7.Item(intI).Item("aImg").Trim)
        Catch ex As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = CInt(davBas7.Item(intI).Item("aExhTxt"))
        Catch ex As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = CInt(davBas7.Item(intI).Item("aLet"))
        Catch ex As Exception
            intLet = 1
        End Try

        Try
            intTamLet = CInt(davBas7.Item(intI).Item("aTamLet"))
        Catch ex As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = CInt(davBas7.Item(intI).Item("aNorNeg"))
        Catch ex As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()

    End Sub


    Private Sub Asignar_BotonPan()

        'LIMPIAMOS FONDO DEL BOTON NULO
        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        'ASIGNAMOS COLOR ORIGINAL 
        Try
            intB7(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        'ASIGNAMOS COLOR DE TIPO DE LETRA 
        Try
            ' Values other than 0 and 1 leave the letter color as it was. The same holds for the
            ' text and bold settings below.
            Select Case intLet
                Case 0 : intB7(intBtn).ForeColor = Color.Black
                Case 1 : intB7(intBtn).ForeColor = Color.White
            End Select
        Catch ex As Exception
        End Try

        ' A value that starts with a drive letter and ":\" is loaded as an image file. Any other
        ' value is treated as a color name from the combo.
        If Not Mid(strAdj, 2, 2) = ":\" Then

            'NO TIENE FOTO DE FONDO REAL LIMPIAMOS EL FONDO DEL BOTON 
            'LIMPIAMOS FONDO DEL BOTON NULO
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try

            strImgX = strAdj
            'OBTENEMOS EL NOMBRE DE COLOR  
            Leer_Color()

            'ASIGNAMOS EL COLOR DE ACUERDO AL COMBO A BOTON 
            Try
                intB7(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try

        Else

            'TIENE FOTO DE FONDO REAL
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try

        End If

        'ASIGNAMOS TEXTO AL BOTON 
        Try
            Select Case intExhTxt
                Case 0 : intB7(intBtn).Text = strTxt
                Case 1 : intB7(intBtn).Text = ""
            End Select
        Catch ex As Exception
        End Try

        'ASIGNAMOS TAMAÑO DE LETRA
        intTam = intTamLet + 6

        'ASIGNAMOS TIPO DE NEGRITAS 
        Try
            Select Case intNorNeg
                Case 0 : intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1 : intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch ex As Exception
        End Try


    End Sub

    Private Sub Leer_BtnBas7()

        Try

            'LEEMOS EL CONTENIDO DE LA TABLA WEB
            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            'PREPARAMOS INFORMACION PARA EL COMANDO 
            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(CStr(7)) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)

            dasBas7 = New DataSet
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")

            'ASIGNAMOS DATOS AL SET
            If Not dasBas7 Is Nothing Then

                davBas7 = New DataView()
                davBas7 = dasBas7.Tables("tabBas7").DefaultView

            End If

        Catch ex As Exception

        Finally
            ' These run even if the query fails. In that case davBas7 keeps whatever view it held
            ' before.
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' An empty or blank value returns the bare word NULL with no quotes, so the column is stored
    ''' as NULL. Any other value has its single quotes doubled and is trimmed and quoted; for
    ''' example " O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        'NOMBRE : PreparaStr
        'OBJETO : Reemplaza y/o formate strings para evitar errores de base de datos 

        'VERIFICAMOS SI EL STRING ESTA VACIO REGRESAMOS COLUMNA NULL
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        'LIMPIAMOS EL STRING DE ' Y LE DAMOS LA BASE QUE LO REQUIER ' CARACTER NECESITA DOBLES 

        Dim strX As String

        strValor = Replace(strValor, "'", "''")
        strX = "'" & strValor.Trim & "'"

        Return strX

    End Function

    Private Sub Combo_Colores()
        BindWebColors()

    End Sub

    Private Sub BindWebColors()

        'Dibuja combo
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20

        'Busca los colores en el namespace
        Dim myColor As Array = System.Enum.GetNames(GetType(System.Drawing.KnownColor))
        cmbWebColor.Items.AddRange(myColor)
        ' The names are KnownColor names, so Color.FromName can turn each one back into a color.
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)

        ' An index of -1 means there is no item to draw.
        If e.Index = -1 Then Exit Sub

        Dim myBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(cmbWebColor.Items(e.Index)))

        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(myBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        myBrush.Dispose()
        e.Graphics.DrawString(cmbWebColor.Items(e.Index), cmbWebColor.Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()

    End Sub

    Private Sub Leer_Color()

        ' An empty color name also counts as Nothing here and gives the default Color.
        If strImgX = Nothing Then
            strColor = Nothing
            Exit Sub
        End If
        'LEEMOS EL CONTENIDO DEL COMBO DE COLORES Y TRADUCIMOS EL COLOR 
        'INICIAMOS SELECCION DE COMBO 
        Try
            ' The color comes from the combo's list, so BindWebColors must fill it before any
            ' button is styled. If no item is selected, SelectedIndex is -1, the read fails, and
            ' the default Color is used.
            cmbWebColor.SelectedIndex = -1
            cmbWebColor.SelectedItem = CStr(strImgX)
        Catch ex As Exception
        End Try

        Try
            strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
        Catch ex As Exception
            strColor = Nothing
        End Try


    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)

        Try
            System.Diagnostics.Process.Start("C:\SybeDex\Pdv\Pdf\Notas\" & mdatFecVta.Year.ToString & "\" & strFolTxt & ".pdf")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Existe_CtaAbi()

        Try

            ' This is cleared before the connection opens, so any failure leaves the account
            ' reported as not open.
            bolExiste = False

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            strCta = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta) & " AND PdvCta_StaAbi = " & Chr(39) & "0" & Chr(39)
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader()

            'LA TABLA TIENE DATOS 
            If darCta.HasRows Then
                If darCta.Read = True Then
                    bolExiste = True
                End If
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString)

        Finally
            If Not cmdCta Is Nothing Then cmdCta.Dispose()
            dapCta.Dispose()
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub

End Class
