Imports System.Data.SqlClient

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'PRUEBA

    'PRUEBA
    Private Sub Leer_Instancia()
        ' Argument 0 is the executable path, so a Count of 1 means no arguments were given. The
        ' expected order is terminal number, then SQL Server name.
        If Environment.GetCommandLineArgs.Count = 1 Then
            MsgBox("Error en Argumentos")
            Me.Close()
        Else
            For X = 1 To Environment.GetCommandLineArgs.Count - 1
                With Me
                    Select Case X
                        Case 1
                            ' The terminal number is padded to two digits, so "3" becomes "03". A
                            ' longer value is kept as is.
                            mPos = Environment.GetCommandLineArgs(X).PadLeft(2, "0")
                            mPosOri = mPos
                        Case 2
                            modSvrSql = Environment.GetCommandLineArgs(X)
                            ' Only the host part of "host\instance" is kept, so "SRV\SQLEXPRESS"
                            ' gives "SRV". A name without a backslash is kept whole.
                            strSvrPos = modSvrSql.Split("\")(0)
                            mServerPos = strSvrPos
                        ' A third or later argument shows the error and closes the form.
                        Case Else
                            MsgBox("Error en Argumentos")
                            Me.Close()
                    End Select
                End With
            Next
        End If
    End Sub

    'PRUEBA
    Private Sub Copiar_Archivo()
        ' Copy errors are ignored and not reported to the caller.
        Try
            FileCopy(strFue, strDes)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPos_MenuPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The serial port and tmrPanPre are used only when mPanPre > 0. Errors while closing the port
        ' are ignored so the form still closes.
        If mPanPre > 0 Then
            Try
                mySerialPort.Close()
                mySerialPort.Dispose()
            Catch
            End Try

            False_tmrPanPre()
        End If

        tmrHora.Enabled = False
    End Sub


    Private Sub btn00_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn00.Click

        ' "00" adds two digits at once, so three digits plus "00" makes five characters, which is
        ' rejected on Enter.
        strCve = strCve & "00"

        Asignar_txtCve()

    End Sub


    Private Sub btn0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click

        strCve = strCve & "0"

        Asignar_txtCve()

    End Sub

    Private Sub btn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1.Click

        strCve = strCve & "1"

        Asignar_txtCve()

    End Sub

    Private Sub btn2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn2.Click

        strCve = strCve & "2"

        Asignar_txtCve()

    End Sub

    Private Sub btn3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn3.Click

        strCve = strCve & "3"

        Asignar_txtCve()

    End Sub

    Private Sub btn4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn4.Click

        strCve = strCve & "4"

        Asignar_txtCve()

    End Sub

    Private Sub btn5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn5.Click

        strCve = strCve & "5"

        Asignar_txtCve()

    End Sub

    Private Sub btn6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn6.Click

        strCve = strCve & "6"

        Asignar_txtCve()

    End Sub

    Private Sub btn7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn7.Click

        strCve = strCve & "7"

        Asignar_txtCve()

    End Sub

    Private Sub btn8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn8.Click
        strCve = strCve & "8"

        Asignar_txtCve()

    End Sub

    Private Sub btn9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn9.Click

        strCve = strCve & "9"

        Asignar_txtCve()

    End Sub

    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnter.Click

        ' Only the length is checked here. An empty entry or any length other than four is
        ' rejected, and exactly four characters passes through this Select unchanged.
        Select Case Len(txtCve.Text)
            Case 0
                'CASO DE QUE NO SE HAYA TECLEADO NADA
                'MI00 ->   Debe ingresar un número de empleado
                mMsg1 = "Debe ingresar un número de empleado"
                'NO00 ->   NO  AUTORIZADO
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                'método, para borra el contenido del txtCve
                txtCve.Text = ""
                strCve = ""
                'método, para dar el foco al txtCve
                txtCve.Focus()
            Case Is <> 4
                'CASO DE QUE NO SE HAYA TECLEADO UN NÚMERO
                'MI01 ->   El número de empleado no existe
                mMsg1 = "El número de empleado no existe"
                'NO00 ->   NO  AUTORIZADO
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                'método, para borra el contenido del txtCve
                txtCve.Text = ""
                strCve = ""
                'método, para dar el foco al txtCve
                txtCve.Focus()
            Case Else
        End Select


    End Sub

    Private Sub Proceso_Enter()

        ' Errors from the server check are ignored, and validation continues.
        Try
            Verifica_CnxSvr()
        Catch
        End Try


        'Acciones realizadas....
        mCerApl = 0

        'PASO 00.
        'Verificar si se ha introducido lo mínimo indispensable
        'para aceptar, definir, o en su caso negar la orden.

        'PASO 01.
        'Debe ingresar un número de empleado
        If mEmp = "" Then
            'MI00 ->   Debe ingresar un número de empleado
            mMsg1 = "Debe ingresar un número de empleado"
            'NO00 ->   NO  AUTORIZADO
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            'método, para borra el contenido del txtCve
            txtCve.Text = ""
            strCve = ""
            'método, para dar el foco al txtCve
            txtCve.Focus()
            Exit Sub
        End If

        'PASO 02.
        'Lectura a la estructura del empleado
        Leer_Emp()

        'PASO 03.
        'Empleado inválido
        If mEmp = "9998" Then
            'MI00 ->   9998 inválido.
            mMsg1 = "Número 9998 inválido."
            'NO00 ->   NO AUTORIZADO
            mMsg1Aut = "NO  AUTORIZADO  -  Sólo reporte en cierre"
            mintMsgAut = 0
            Exhibir_Mensaje()
            'método, para borra el contenido del txtCve
            txtCve.Text = ""
            strCve = ""
            'método, para dar el foco al txtCve
            txtCve.Focus()
            Exit Sub
            'N754 - Autorización igual a 7 - Corregido 15/12/2014
        ElseIf mAut = "7" Then
            'MI00 ->   7 inválido.
            mMsg1 = "Número de autorización 7 inválido."
            'NO00 ->   NO AUTORIZADO
            mMsg1Aut = "NO  AUTORIZADO  -  Autorización 7 sólo para reportes"
            mintMsgAut = 0
            Exhibir_Mensaje()
            'método, para borra el contenido del txtCve
            txtCve.Text = ""
            strCve = ""
            'método, para dar el foco al txtCve
            txtCve.Focus()
            Exit Sub

        End If

        'PASO 04.
        'Verificar si el empleado está registrado en la base de datos.
        If bolExiste = False Then
            'MI02 ->   Número de empleado inválido.
            mMsg1 = "Número de empleado inválido."
            'NO00 ->   NO  AUTORIZADO
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            strBanda = ""
            Exhibir_Mensaje()
            'método, para borra el contenido del txtCve
            txtCve.Text = ""
            strCve = ""
            'método, para dar el foco al txtCve
            txtCve.Focus()
            Exit Sub
        End If

        'PASO 05.
        'Verificar si el empleado tiene autorización para crear
        'órdenes en el cobrador invocado.

        If Mid(mVecEmpPos, Val(mPos), 1) = "1" Then
            'MI03 ->   El empleado no tiene autorización en este cobrador.
            mMsg1 = "No autorizado para esta terminal"
            'NO00 ->   NO  AUTORIZADO
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
            'método, para borra el contenido del txtCve
            txtCve.Text = ""
            strCve = ""
            'método, para dar el foco al txtCve
            txtCve.Focus()
            Exit Sub
        End If

        'PASO 06.
        'Verificar si el empleado está dado de alta (10M)
        modClaveUsuarioAcceso = mEmp
        modNombreUsuarioAcceso = mNomEmpL

        'EMPLEADO EN VERIFICACIÓN SE HACE REGISTRO DE ENTRADA
        If mTur = "0" Then
            'EXHIBIR PARA CONFIRMAR
            mMsg1 = Now.ToShortDateString & "     " & Now.ToShortTimeString
            mMsg1Aut = "REGISTRO  DE  ENTRADA"
            Exhibir_Confirmacion()

            If mintBtnRes = 1 Then
                'PRUEBA MARCAJE HUELLA
                'SI LA TERMINAL ES DE HUELLA, VERIFICAR HUELLA DEL EMPLEADO EN CURSO Y HACER EL REGISTRO DE ENTRADA
                If Mid(mVecPdv, 68, 1) = "1" Then
                    'TRUE BIT 68 HUELLA PARA MARCAJE DEL TURNO
                    Cursor.Current = Cursors.WaitCursor
                    'HUELLA
                    Dim FrmHuella As New frmPos_AccesoHd
                    FrmHuella.ShowDialog()
                    FrmHuella.Dispose()
                    Cursor.Current = Cursors.Default
                    ' When mBolHd is False there is no usable read, and nothing is recorded.
                    If mBolHd = True Then
                        ' The fingerprint read must belong to the number that was typed. A read
                        ' from another employee is rejected before anything is written.
                        If mEmpHd <> mEmp Then
                            mMsg1 = "La huella no es del empleado " & mEmp
                            'NO00 ->   NO  AUTORIZADO
                            mMsg1Aut = "NO  AUTORIZADO"
                            mintMsgAut = 0
                            Exhibir_Mensaje()
                            'método, para borra el contenido del txtCve
                            strCve = ""
                            txtCve.Text = ""
                            'método, para dar el foco al txtCve
                            txtCve.Focus()
                            Exit Sub
                        Else
                            ' Actualizar_Emp runs only when Registrar_Entrada inserted the
                            ' clock-in row.
                            Registrar_Entrada()
                            If bolEntradaReg Then Actualizar_Emp()
                        End If
                    Else
                        mMsg1 = "Error en lectura de huella digital"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                        txtCve.Text = ""
                        txtCve.Focus()
                        Exit Sub


                    End If
                Else

                    Registrar_Entrada()
                    If bolEntradaReg Then Actualizar_Emp()
                End If

            Else
                ' Declining the confirmation clears the entry without recording anything.
                strCve = ""
                txtCve.Text = ""
                Exit Sub

            End If


            'CONTADOR PARA REGISTRAR CUÁNTAS ENTRADAS A LA SEMANA - CASOS DE LABORES POR TURNO
            'NO SE ACTUALIZA ESTA INFORMACIÓN
            strCve = ""
            txtCve.Text = ""

            'True BIT 112 - PARA VERIFICAR SI LA CUENTA ES LABORES POR TURNO
            'Y ACTUALIZAR LAS BANDERAS PARA EL CONTROL
            If Mid(mVecEmp, 112, 1) = "1" Then
                Cursor.Current = Cursors.WaitCursor
                Dim FrmHorarioSemana As New frmPos_HorarioSemana
                FrmHorarioSemana.ShowDialog()
                FrmHorarioSemana.Dispose()
                Cursor.Current = Cursors.Default

            End If

            'error 5 para ver si derivado del proceso de autorización de salida se manda a procesar acá
        ElseIf mAut = "0" Then
            mbolSalEmp = False
            Fin_DeTurno()
            txtCve.Text = ""
            strCve = ""

        Else

            'SALIR VALORES A CERO, SI AL FINAL NO SE REQUIERE NADA ASI DEBE DE QUEDAR
            intA = 0

            'AQUÍ SE VALIDA SI LA CONFIGURACION DEL CIERRE IMPONE LA CONDICION REQUISITO PARA EL ORDENE PARA LOS EMPLEADOS

            If Mid(mVecPos, 24, 1) = "1" Then

                'VALOR 1 ES PARA REGRESAR ACUENTA DE TODOS - HUELLA
                intA = 1
                'CON ESTA FUNCION SE VERIFICA SI TAMBIEN ES DE EFECTIVO SI SE CONFIGURO COMO REGRESAR AUTOMATICAMENTE

                Verifica_RegresarAcuenta()

            ElseIf Mid(mVecEmp, 86, 1) = "1" Then
                'SI SE CONFIGURO PARA UN EMPLEADO- HUELLA
                intA = 2
                'CON ESTA FUNCION SE VERIFICA SI TAMBIEN ES DE EFECTIVO SI SE CONFIGURO COMO REGRESAR AUTOMATICAMENTE
                Verifica_RegresarAcuenta()

            ElseIf Mid(mVecPos, 4, 1) = "1" Then
                'VERIFICAR TARJETA A TODOS
                intA = 3

                'CON ESTA FUNCION SE VERIFICA SI TAMBIEN ES DE EFECTIVO SI SE CONFIGURO COMO REGRESAR AUTOMATICAMENTE
                Verifica_RegresarAcuenta()
            ElseIf Mid(mVecEmp, 7, 1) = "1" Then
                'VERIFICAR TARJETA A EMPLEADO
                intA = 4
                'CON ESTA FUNCION SE VERIFICA SI TAMBIEN ES DE EFECTIVO SI SE CONFIGURO COMO REGRESAR AUTOMATICAMENTE
                Verifica_RegresarAcuenta()
            End If


            ' The four rules are checked in priority order: terminal fingerprint (1), employee
            ' fingerprint (2), terminal card (3), employee card (4). Only the first matching flag
            ' applies. Verifica_RegresarAcuenta may reset intA to 0, which skips the rule and
            ' falls through to the password step.
            Select Case intA
                'VALIDAR HUELLA PARA TODOS
                Case 1

                    If bolHuella = False Then
                        'Huella requerida para el empleado
                        mMsg1 = "Huella requerida para el empleado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                        txtCve.Text = ""
                        txtCve.Focus()
                        Exit Sub
                    Else
                        'SI EL REGRESO A CUENTA DE EMPLEADO ES =1 SE DEJA EN ESA MISMA CONFIGURACION
                        'EN CASO DE QUE SE CONFIGURO EN SI SE PONE AUTOMATICAMENTE
                        Leer_Emp()
                        ' The Mid statement overwrites one character in place and throws
                        ' ArgumentException when mVecEmp has fewer than 200 characters, so the
                        ' employee vector must be at least that long. Leer_Emp runs first, so this
                        ' flag is the last change before Actualizar_Acceso saves the vector.
                        Mid(mVecEmp, 200, 1) = "1"
                        Actualizar_Acceso()
                    End If


                Case 2
                    'VALIDAR HUELLA PARA UN EMPLEADO
                    If bolHuella = False Then
                        'Huella requerida para el empleado
                        mMsg1 = "Huella requerida para el empleado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                        txtCve.Text = ""
                        txtCve.Focus()
                        Exit Sub
                    Else
                        'SI EL REGRESO A CUENTA DE EMPLEADO ES =1 SE DEJA EN ESA MISMA CONFIGURACION
                        'EN CASO DE QUE SE CONFIGURO EN SI SE PONE AUTOMATICAMENTE
                        Leer_Emp()
                        Mid(mVecEmp, 200, 1) = "1"
                        Actualizar_Acceso()

                    End If

                Case 3

                    'VALIDAR TARJETA PARA TODOS
                    If Not Mid(strBanda, 1, 1) = ";" And Not Mid(strBanda, 1, 1) = "%" Then
                        'Tarjeta requerida para el empleado
                        mMsg1 = "Tarjeta requerida para el empleado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                        txtCve.Text = ""
                        txtCve.Focus()
                        Exit Sub
                    Else

                        If Mid(mVecPos, 20, 1) = "1" Then

                            ' The security code is compared only when bit 20 of mVecPos is "1".
                            ' Otherwise any swiped card passes.
                            If strCodSeg <> mCodSeg Then
                                'Código de seguridad inválido.
                                strCve = ""
                                txtCve.Text = ""
                                mMsg1 = "Código de seguridad inválido."
                                'Acceso denegado
                                mMsg1Aut = "TARJETA  NO  AUTORIZADA"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                txtCve.Focus()
                                Exit Sub

                            End If

                        End If

                        'SI EL REGRESO A CUENTA DE EMPLEADO ES =1 SE DEJA EN ESA MISMA CONFIGURACION
                        'EN CASO DE QUE SE CONFIGURO EN SI SE PONE AUTOMATICAMENTE
                        Leer_Emp()
                        Mid(mVecEmp, 200, 1) = "1"
                        Actualizar_Acceso()

                    End If

                Case 4
                    'VALIDAR LA TARJETA PARA UN EMPLEADO
                    If Not Mid(strBanda, 1, 1) = ";" And Not Mid(strBanda, 1, 1) = "%" Then
                        'Tarjeta requerida para el empleado
                        mMsg1 = "Tarjeta requerida para el empleado"
                        mMsg1Aut = "NO  AUTORIZADO"
                        mintMsgAut = 0
                        Exhibir_Mensaje()
                        strCve = ""
                        txtCve.Text = ""
                        txtCve.Focus()
                        Exit Sub
                    Else

                        If Mid(mVecPos, 20, 1) = "1" Then


                            If strCodSeg <> mCodSeg Then
                                'Código de seguridad inválido.
                                strCve = ""
                                txtCve.Text = ""
                                mMsg1 = "Código de seguridad inválido."
                                'Acceso denegado
                                mMsg1Aut = "TARJETA  NO  AUTORIZADA"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                txtCve.Focus()
                                Exit Sub

                            End If


                        End If

                        'SI EL REGRESO A CUENTA DE EMPLEADO ES =1 SE DEJA EN ESA MISMA CONFIGURACION
                        'EN CASO DE QUE SE CONFIGURO EN SI SE PONE AUTOMATICAMENTE
                        Leer_Emp()
                        Mid(mVecEmp, 200, 1) = "1"
                        Actualizar_Acceso()

                    End If


                Case Else

            End Select


            ' The password is asked only when no fingerprint or card rule applied. An intA of 1 to
            ' 4 leaves this Select without doing anything.
            Select Case intA
                Case 1, 2, 3, 4
                Case Else

                    'CONTRASEÑA PARA EL CIERRE DE TURNO
                    If Mid(mVecEmp, 61, 1) = "1" Then

                        intA = 5
                        ' When bits 200 and 57 are both "1", intA returns to 0 and the password is
                        ' not asked.
                        If Mid(mVecEmp, 200, 1) = "1" Then
                            If Mid(mVecEmp, 57, 1) = "1" Then
                                'REGRESAR ACUENTA DEL EMPLEADO
                                intA = 0
                            End If
                        End If

                        If intA = 5 Then
                            Cursor.Current = Cursors.WaitCursor
                            Dim FrmPassword As New frmPos_Password
                            FrmPassword.ShowDialog()
                            FrmPassword.Dispose()
                            Cursor.Current = Cursors.Default

                            'Verificar si la contraseña fué introducida correctamente
                            If mPswEmp <> mPswIng Then
                                mMsg1 = "La contraseña es incorrecta"
                                'NO00 ->   NO  AUTORIZADO
                                mMsg1Aut = "NO  AUTORIZADO"
                                mintMsgAut = 0
                                Exhibir_Mensaje()
                                'método, para borra el contenido del txtCve
                                strCve = ""
                                txtCve.Text = ""
                                'método, para dar el foco al txtCve
                                txtCve.Focus()
                                Exit Sub
                            End If

                            'SI EL REGRESO A CUENTA DE EMPLEADO ES =1 SE DEJA EN ESA MISMA CONFIGURACION
                            'EN CASO DE QUE SE CONFIGURO EN SI SE PONE AUTOMATICAMENTE
                            Leer_Emp()
                            Mid(mVecEmp, 200, 1) = "1"
                            Actualizar_Acceso()


                        End If

                    End If

            End Select


            'PASO 07.
            'Verificar si el empleado intrpdcido ya está ordenando
            'En este caso, se bloquea ya la creación de la orden.
            If mStaEmp = "1" Then
                'MI05 ->   El empleado ya está ordeneando.
                mMsg1 = "El empleado " & mEmp & ", ya está ordenando."
                'NO00 ->   NO  AUTORIZADO
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
                'método, para borra el contenido del txtCve
                txtCve.Text = ""
                strCve = ""
                Exit Sub
            Else
                'EL EMPLEADO PASA A INACTIVO
                strAct = "1"

                'MÉTODO QUE LO PONE FALSO, ES DECIR, SE PONE INACTIVO
                ActivarInactivar_Emp()

                'INICIO
                'MÉTODO PARA QUE EL TIMER1 DEJE DE FUNCIONAR
                tmrHora.Enabled = False
                'MÉTODO PARA APAGAR EL TIMER2
                False_tmrPanPre()
                ' strEmp keeps the number across the steps below, and mEmp is restored from it
                ' before the account form opens.
                strEmp = mEmp
                VerificationControl.Active = False
                Cursor.Current = Cursors.WaitCursor
                'FIN

                'método, para borra el contenido del txtCve
                txtCve.Text = ""
                strCve = ""
                mEmp = strEmp

                ' mTip is set before Asignar_mNomTip so the button name follows it.
                If Mid(mVecPos, 37, 1) = "1" Then
                    'PARA CONSUMO EN SALA, EL NOMBRE DEL BOTÓN DEBE DECIR CARGO A LA CUENTA
                    mTip = 4
                    Asignar_mNomTip()

                End If

                'EN ESTA INVOCACION NO HAY RETORNO
                'GENERAR EJECUTABLE PARA LA CUENTA
                Dim frmPos_Cuenta As New frmPos_Cuenta
                ' This is a modal call, so the code below runs only after the account form closes.
                ' It restores the idle screen for the next employee.
                frmPos_Cuenta.ShowDialog()
                frmPos_Cuenta.Dispose()
                Cursor.Current = Cursors.Default

                'INICIO
                txtInstLoc.Visible = False
                btnInstLoc.Visible = False
                bolHuella = False
                VerificationControl.Active = True
                If mSalirCta = 1 Then
                    'REGRESAR A CUENTA
                    Leer_Emp()
                    'PONER SU BANDERA A 0
                    Mid(mVecEmp, 200, 1) = "0"
                    Actualizar_Acceso()

                End If

                mPan = 0

                'método, para borra el contenido del txtCve
                txtCve.Text = ""
                strCve = ""
                Me.ActiveControl = txtCve
                strAct = "0"

                ActivarInactivar_Emp()

                strBanda = ""

                'método, para arrancar nuevamente el timer1
                tmrHora.Enabled = True
                'método, para arrancar nuevamente el timer2
                True_tmrPanPre()
                ' For option "5" the current employee becomes mEmp5, and ActivarInactivar_Emp runs
                ' again with strAct "0" for that number.
                If mMasOpc = "5" Then
                    mEmp = mEmp5
                    'True BIT 200, Poner en 0
                    strAct = "0"
                    ActivarInactivar_Emp()
                End If

                'TEST BIT 57
                'PASAR A MODO DE CREAR ORDENES
                If mSalirCta = 0 Then
                    If mMasOpc = "5" Then
                        strCve = mEmp
                        txtCve.Text = mEmp
                    ElseIf Mid(mVecEmp, 57, 1) = "1" Then
                        strCve = mEmp
                        txtCve.Text = mEmp
                    ElseIf mbolCobNotSep = True Then
                        'ESTO OCURRE PARA TRAER ORDENES DE CONSUMO SEPARASO
                        'Y POR LO TANTO OMITIR LA VRIFICACIÓN DEL BIT 57
                        strCve = mEmp
                        txtCve.Text = mEmp

                    End If
                Else
                    mSalirCta = 0
                    If mMasOpc = "5" Then
                        'ESTO ES PARA REABRIR LA CUENTA DE Plu_Nr_EP, independientemente de la opcion de salir de cuenta (bit 57)
                        strCve = mEmp
                        txtCve.Text = mEmp
                    End If

                End If

                ' This reset makes the option "5" handling run once per account exit.
                mMasOpc = "0"


                '-------------------------------------------------------------------
                '-------------------------------------------------------------------
                '-------------------------------------------------------------------
                'PRUEBA
                '-------------------------------------------------------------------
                '-------------------------------------------------------------------
                '-------------------------------------------------------------------


                Leer_Instancia()
                Leer_Prm()
                Leer_Suc()

                Verificar_Impresion()

                ' Catalogs and custom buttons reload only when bit 40 of mVecPdv is "1". The
                ' buttons also need bit 61 of mVecPos and mExisteBotPer.
                If Mid(mVecPdv, 40, 1) = "1" Then
                    Cargar_Catalogos()

                    If Mid(mVecPos, 2, 1) = "1" Then
                        mNomEmpCom = strNomComPos
                    Else
                        'OMITIR NOMBRE DE SERVIDOR EN EL DESPACHO
                    End If

                    If Mid(mVecPos, 61, 1) = "1" Then
                        If mExisteBotPer = True Then
                            Cargar_Botones()
                            Exhibir_Botones()
                        End If
                        'CARGAR EN BASE A UN ARREGLO A BOTONES
                        'EXHIBIRLOS
                    End If

                End If


                'FIN
                Exhibir_CtasAbiePluNoEnr()


            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets intA to 0, waiving the pending fingerprint or card rule, only when bit 200 and bit 57
    ''' are both "1". Otherwise intA keeps the value the caller set.
    ''' </summary>
    Private Sub Verifica_RegresarAcuenta()
        'REGRESAR A CUENTA DEL EMPLEADO
        If Mid(mVecEmp, 200, 1) = "1" Then
            'EN CASO DE QUE TAMBIEN REGRESE A POSICIONARSE EN EFECTIVO
            If Mid(mVecEmp, 57, 1) = "1" Then
                intA = 0
            End If
        End If

    End Sub

    Private bolEntradaReg As Boolean

    Private Sub Registrar_Entrada()
        Try
            bolEntradaReg = False

            strHora = Format(Now(), "HH:mm").ToString
            strFechaG = Format(Now(), "yyyyMMdd HH:mm:ss").ToString

            ' This INSERT is positional, so the nine values must match the column order of PdvEys.
            ' strFechaG is sent twice. strHora is 24-hour "HH:mm", so 2:05 pm gives "14:05".
            ' strFechaG is "yyyyMMdd HH:mm:ss".
            strPdv = "INSERT INTO PdvEys VALUES (" & _
                              PreparaStr(mEmp) & "," & _
                              PreparaStr(strFechaG) & "," & _
                              PreparaStr(strHora) & "," & _
                              PreparaStr(mPos) & "," & _
                              PreparaStr(strFechaG) & "," & _
                              PreparaStr("") & "," & _
                              PreparaStr("") & "," & _
                              PreparaStr("") & "," & _
                              PreparaStr("0") & ")"

            dapPdv.InsertCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datosCta()
            bolEntradaReg = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Actualizar_Acceso()
        ' Bit 200 is saved only for employees with bit 57 "1". For others the change stays in
        ' memory only.
        If Mid(mVecEmp, 57, 1) = "1" Then
            'True BIT 57, Crear Orden
            'EMPLEADO REGRESA DE NUEVO A SU CUENTA EMPLEADO
            strPdv = "UPDATE PdvEmp" & _
           " SET " & "PdvEmp_Vec" & " = " & PreparaStr(mVecEmp) & _
           " WHERE " & "PdvEmp_Cve" & " = " & PreparaStr(mEmp)

            dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos()
        End If
    End Sub

    Private Sub Actualizar_Emp()
        ' Marks the shift as open ("1") and resets PdvEmp_EfeCaj to 0 for this employee.
        strPdv = "UPDATE PdvEmp" & _
          " SET " & "PdvEmp_Turno" & " = " & PreparaStr("1") & " ," & "PdvEmp_EfeCaj" & " = " & PreparaStr(0) & _
          " WHERE " & "PdvEmp_Cve" & " = " & PreparaStr(mEmp)

        dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos()

    End Sub

    ''' <summary>
    ''' The clock timer stops while the dialog is open and restarts afterwards, whatever the answer.
    ''' </summary>
    Private Sub Exhibir_Confirmacion()

        'INICIO
        'PARA QUE EL PUNTERO DE CURSOR SE EXHIBA
        Cursor.Current = Cursors.WaitCursor
        'MÉTODO PARA QUE EL TIMER1 DEJE DE FUNCIONAR
        tmrHora.Enabled = False
        'FIN

        Dim frmPos_Confirmar As New frmPos_Confirmar
        frmPos_Confirmar.ShowDialog()
        frmPos_Confirmar.Dispose()

        'INICIO
        'MÉTODO PARA QUE EL TIMER1 CONTINÚE FUNCIONANDO
        tmrHora.Enabled = True
        'PARA QUE EL PUNTERO DE CURSOR DE EXHIBA
        Cursor.Current = Cursors.Default
        'FIN

    End Sub

    ''' <summary>
    ''' Opens the connection, runs strDatos and closes it on every call. ConnectionString is set
    ''' each time because the connection is disposed at the end. Errors are passed on to the
    ''' caller after the connection is closed.
    ''' </summary>
    Private Sub Actualiza_datosCta()


        'PASO 01
        '-----------------------------------------------------------------
        '-----------------------------------------------------------------
        '-----------------------------------------------------------------
        'Actualizar datos en la BD
        '-----------------------------------------------------------------
        '-----------------------------------------------------------------
        '-----------------------------------------------------------------

        Try

            'Cadena de conexión
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            'Abrir conexión a la BD
            cnnBDCta.Open()
            'Crear la instrucción SQL correspondiente
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            'Ejecutar la actualización
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        Finally
            'Eliminar la instrucción SQL
            cmdDatos.Dispose()
            'Cerrar conexión a la BD
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
        Exit Sub

    End Sub


    Private Sub Actualizar_Imp()

    End Sub


    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click

        ' An empty entry is left untouched. A "00" press is undone one zero at a time.
        If Len(strCve) = 0 Then Exit Sub
        strCve = Mid(strCve, 1, Len(strCve) - 1)
        txtCve.Text = strCve
        Cursor_AlFinal()

    End Sub

    Private Sub tmrHora_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHora.Tick
        lblHora.Text = TimeOfDay.ToLongTimeString
        lblFecha.Text = Now.Date.ToShortDateString
    End Sub

    ''' <summary>
    ''' Counts terminals with PdvPos_Sta "1" into intPos. A failed query gives 0, but a failed Open
    ''' is not caught and propagates to the caller.
    ''' </summary>
    Private Sub Verifica_PosActivas()

        cnnBDSum.ConnectionString = modstrcnnBDPdv

        'ABRIR CONEXIÓN A LA BD
        cnnBDSum.Open()

        strSum = "SELECT COUNT(" & "PdvPos_Cve" & ")" & _
          " FROM " & "PdvPos" & _
          " WHERE " & "PdvPos_Sta" & " = " & _
          PreparaStr("1")

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            intPos = cmdSum.ExecuteScalar
        Catch ex As Exception
            intPos = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

End Class
