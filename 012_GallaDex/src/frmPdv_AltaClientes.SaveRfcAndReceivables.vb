' Saves the client typed into this form, then copies its data into a tax-ID table (RfcClientes)
' and a receivables table (OpeCli), each reached through its own connection string. Proceso_Grabar
' validates the form, then modifies or creates the client according to bolExiCliPdv, which
' Leer_CliPdv2 must set beforehand. Only for five-character keys, and only when the settings flags
' allow it, it then pushes the form values to the other two tables. Every statement is built as
' SQL text with PreparaStr, placed in the shared strDatos field and run by Actualiza_datosRfc or
' Actualiza_datosCxc, while lookups report through form fields such as strNom and the bolExi
' flags.
Imports System.Data
Imports System.Data.SqlClient

Imports DPFP
Imports DPFP.Capture

Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPdv_AltaClientes
    Inherits System.Windows.Forms.Form

#Region "Declaracion Variables 2"


#End Region

#Region "Procedimientos"

#Region "Combos"

    ''' <summary>
    ''' The list order matters: OpeCli stores the SelectedIndex of both combos, not the code text.
    ''' Inserting, removing or reordering an entry would change what every stored index means. For
    ''' example, "603 ..." is index 1 today.
    ''' </summary>
    Private Sub Carga_Combos()

        cmbRegFis.Items.Clear()
        cmbRegFis.Items.Add("601 General de Ley Personas Morales")
        cmbRegFis.Items.Add("603 Personas Morales con Fines no Lucrativos")
        cmbRegFis.Items.Add("605 Sueldos y Salarios e Ingresos Asimilables a Salarios")
        cmbRegFis.Items.Add("606 Arrendamiento")
        cmbRegFis.Items.Add("607 Régimen de Enajenacion o Adquisición de Bienes")
        cmbRegFis.Items.Add("608 Demás ingresos")
        cmbRegFis.Items.Add("609 Consolidación")
        cmbRegFis.Items.Add("610 Residentes en el Extranjero sin Establecimiento Permanente en México")
        cmbRegFis.Items.Add("611 Ingresos por Dividendos (socios y accionistas)")
        cmbRegFis.Items.Add("612 Personas Físicas con Actividades Empresariales y Profesionales")
        cmbRegFis.Items.Add("614 Ingresos por intereses")
        cmbRegFis.Items.Add("615 Régimen de los ingresos por obtencion de premios")
        cmbRegFis.Items.Add("616 Sin obligaciones fiscales")
        cmbRegFis.Items.Add("620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos")
        cmbRegFis.Items.Add("621 Incorporación Fiscal")
        cmbRegFis.Items.Add("622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras")
        cmbRegFis.Items.Add("623 Opcional para Grupos de Sociedades")
        cmbRegFis.Items.Add("624 Coordinados")
        cmbRegFis.Items.Add("625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas")
        cmbRegFis.Items.Add("626 Régimen Simplificado de Confianza")

        cmbUsoCfdi.Items.Clear()
        cmbUsoCfdi.Items.Add("G01 Adquisición de mercancías")
        cmbUsoCfdi.Items.Add("G02 Devoluciones,descuentos o bonificaciones")
        cmbUsoCfdi.Items.Add("G03 Gastos en general")
        cmbUsoCfdi.Items.Add("I01 Construcciones")
        cmbUsoCfdi.Items.Add("I02 Mobiliario y equipo de oficina por inversiones")
        cmbUsoCfdi.Items.Add("I03 Equipo de transporte")
        cmbUsoCfdi.Items.Add("I04 Equipo de computo y accesorios")
        cmbUsoCfdi.Items.Add("I05 Dados, troquels, moldes, matrices y herramental")
        cmbUsoCfdi.Items.Add("I06 Comunicaciones telefónicas")
        cmbUsoCfdi.Items.Add("I07 Comunicaciones satelitales")
        cmbUsoCfdi.Items.Add("I08 Otra maquinaria y equipo")
        cmbUsoCfdi.Items.Add("D01 Honorarios médicos, dentales y gastos hospitalarios")
        cmbUsoCfdi.Items.Add("D02 Gastos médicos por incapacidad o discapacidad")
        cmbUsoCfdi.Items.Add("D03 Gastos funerales")
        cmbUsoCfdi.Items.Add("D04 Donativos")
        cmbUsoCfdi.Items.Add("D05 Intereses reales efectivamente pagados por créditos hipotecrios (casa habitación")
        cmbUsoCfdi.Items.Add("D06 Aportaciones voluntarias al SAR")
        cmbUsoCfdi.Items.Add("D07 Primas por seguros de gastos médicos")
        cmbUsoCfdi.Items.Add("D08 Gastos de transportación escolar obligatoria")
        cmbUsoCfdi.Items.Add("D09 Depósitos en cuentas para el ahorro, primas que tengan con base planes de pensiones")
        cmbUsoCfdi.Items.Add("D10 Pagos por servicios educativos (colegiaturas)")
        cmbUsoCfdi.Items.Add("P01 Por definir")
        cmbUsoCfdi.Items.Add("S01 Sin efectos fiscales")
        cmbUsoCfdi.Items.Add("CP01 Pagos")
        cmbUsoCfdi.Items.Add("CN01 Nómina")


    End Sub

#End Region

#Region "1. Grabar"

    ''' <summary>
    ''' bolErr tells the caller whether the save was rejected. It is set True only when ValidaNom
    ''' fails, and nothing is written in that case.
    ''' </summary>
    Private Sub Proceso_Grabar()

        bolErr = False

        '30/Enero/2023
        If ValidaNom() = False Then
            bolErr = True
            Exit Sub
        End If

        Try
            strCve = txtCve.Text.Trim()
        Catch ex As Exception
            strCve = ""
        End Try

        ' Leer_CliRfc looks clients up by strCveX, so the trimmed key is copied here before any
        ' lookup or write.
        strCveX = strCve
        Asignar_Valores()

        ' bolExiCliPdv is not read here, so it must come from an earlier Leer_CliPdv2 call on the
        ' same key. Otherwise an existing client could be inserted again, or a new one updated.
        If bolExiCliPdv = True Then
            Modificar_Cliente()
        Else
            Alta_Cliente()
        End If

        ' Only five-character keys are mirrored. In mVecPdv, position 26 (1-based, per Mid) gates
        ' the tax-ID table and position 41 gates receivables, and each also needs its connection
        ' flag equal to 1.
        If Len(strCve) = 5 Then
            If Mid(mVecPdv, 26, 1) = "1" Then
                If mCnxBdRfc = 1 Then
                    Actualizar_Rfc()
                End If
            End If
            If Mid(mVecPdv, 41, 1) = "1" Then
                If mCnxBdOpe = 1 Then
                    Actualizar_Cxc()
                End If
            End If
        End If

        ' The form is cleared even when a mirror write failed, because those failures are only
        ' shown in a message box and are not reported back here.
        Inicializar_Campos()

    End Sub

#Region "1.1 Tabla RfcClien"

    ''' <summary>
    ''' Fills the shared fields with placeholder values so that Alta_CliRfc can insert a reserved
    ''' row without reading the form.
    ''' </summary>
    Private Sub Iniciar_VarRfc()

        strRfc = "XAXX010101000"
        strNom = "RESERVADO"
        strDom = ""
        strCol = ""
        strCp = ""
        strTel = ""
        strCel = ""
        strEma = ""
        strCveCiu = ""
        strNum = ""

    End Sub

    ''' <summary>
    ''' The INSERT has no column list, so the values must follow the table's physical column order
    ''' exactly. Leer_CliRfc depends on this order, reading the name back from column index 3, which
    ''' is where strNom sits here.
    ''' </summary>
    Private Sub Alta_CliRfc()

        strCli = "INSERT INTO RfcClientes VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strRfc) & "," & PreparaStr("") & "," & PreparaStr(strNom) & "," & PreparaStr(strDom) & "," & PreparaStr(strCol) & "," & PreparaStr(strCp) & "," & PreparaStr(strTel) & "," & PreparaStr(strCel) & "," & PreparaStr(strCveCiu) & "," & PreparaStr("") & "," & PreparaStr("0") & "," & PreparaStr("0") & "," & PreparaStr("000") & "," & PreparaStr(strEma) & "," & PreparaStr(strNum) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & ")"

        ' The statement actually runs through strDatos in Actualiza_datosRfc; the adapter command
        ' is only assigned.
        dapCli.InsertCommand = New SqlCommand(strCli, cnnBDCli)

        strDatos = strCli
        Actualiza_datosRfc()

        Beep()

    End Sub

#End Region

#Region "1.2 Tabla OpeCliente"

    ''' <summary>
    ''' Same placeholders as Iniciar_VarRfc, plus the receivables-only values. The client vector is
    ''' 100 '0' characters, and credit days and the monthly limit start at zero.
    ''' </summary>
    Private Sub Iniciar_VarCxc()

        strRfc = "XAXX010101000"
        strNom = "RESERVADO"
        strDom = ""
        strCol = ""
        strCiu = ""
        strCp = ""
        strTel = ""
        strCel = ""
        strEma = ""
        strVecCli = StrDup(100, "0")
        intDias = 0
        decLimCreMes = 0D
        strCveCiu = ""
        strNum = ""

    End Sub

    Private Sub Alta_CliCxc()

        ' Also a positional INSERT, so the order must match OpeCli's columns. Name is index 2,
        ' which Leer_CliOpe2 reads back. The tax-regime and CFDI-use values are combo indexes,
        ' which are -1 when nothing is selected.
        strCli = "INSERT INTO OpeCli VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strRfc) & "," & PreparaStr(strNom) & "," & PreparaStr(strDom) & "," & PreparaStr(strCol) & "," & PreparaStr(strCveCiu) & "," & PreparaStr(strCp) & "," & PreparaStr(strTel) & "," & PreparaStr(strCel) & "," & PreparaStr(strEma) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("000") & "," & PreparaStr(strVecCli) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(intDias) & "," & PreparaStr(decLimCreMes) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(strNum) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(cmbRegFis.SelectedIndex) & "," & PreparaStr(2) & "," & PreparaStr(1) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(cmbUsoCfdi.SelectedIndex) & ")"

        dapCli.InsertCommand = New SqlCommand(strCli, cnnBDCli)

        strDatos = strCli
        Actualiza_datosCxc()

        Beep()

    End Sub

#End Region

#End Region

#Region "4. Modificar"

    ''' <summary>
    ''' Runs whatever SQL is in strDatos against the tax-ID database, so strDatos must be set first.
    ''' It reuses the shared cnnBDCli, pointing it at this database on every call, and closes and
    ''' disposes it afterwards. Errors are shown but not rethrown, so callers carry on as if the
    ''' write succeeded.
    ''' </summary>
    Private Sub Actualiza_datosRfc()

        Try

            cnnBDCli.ConnectionString = modstrcnnBDRfc
            cnnBDCli.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Twin of Actualiza_datosRfc for the receivables database, with the same rules: strDatos must
    ''' be set, cnnBDCli is repointed on each call, and errors are swallowed after the message.
    ''' </summary>
    Private Sub Actualiza_datosCxc()

        Try

            cnnBDCli.ConnectionString = modstrcnnBDOpe
            cnnBDCli.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDCli)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads by strCveX, not by the text box. If a matching row is found, it sets strNom from the
    ''' stored name and bolExiCliRfc to True.
    ''' </summary>
    Private Sub Leer_CliRfc()

        Try

            ' Any error, including a failed connection, is shown in a message and leaves
            ' bolExiCliRfc False, as if the client were not found.
            bolExiCliRfc = False

            cnnBDCli.ConnectionString = modstrcnnBDRfc
            cnnBDCli.Open()

            strCli = "SELECT * FROM RfcClientes WHERE RfcClientes_Cli = " & PreparaStr(strCveX)
            cmdCli = New SqlCommand(strCli, cnnBDCli)

            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows = True Then

                ' Only the first matching row is used.
                If darCli.Read = True Then

                    Try
                        ' A NULL or non-text name column throws here and becomes an empty name,
                        ' but the client still counts as found.
                        strNom = darCli.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try

                    bolExiCliRfc = True

                End If 'read

            End If 'rows

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Updates the tax-ID row for strCve from the current form values.
    ''' </summary>
    Private Sub Actualizar_Rfc()

        Dim bolExiCve As Boolean = True

        Asignar_Campos() '06/Marzo/2020

        ' When mBolCedis is True, intDias keeps whatever value it already had. Otherwise it takes
        ' three characters starting at position 94 of mVecCli. For example, "030" converts to 30,
        ' and non-numeric text falls back to 0.
        Select Case mBolCedis
            Case True
            Case Else
                Try
                    intDias = Mid(mVecCli, 94, 3)
                Catch ex As Exception
                    intDias = 0
                End Try
        End Select

        mintDiasCred = intDias

        Try
            ' RegFis here stores the first four characters of the selected item. For "603
            ' Personas..." that is "603 ", including the space. OpeCli instead stores the index,
            ' 1.
            strCli = "UPDATE RfcClientes SET RfcClientes_ClaveRfc = " & PreparaStr(strRfc) & " ,RfcClientes_Nombre = " & PreparaStr(strNom) & " ,RfcClientes_Domicilio = " & PreparaStr(strDom) & " ,RfcClientes_Colonia = " & PreparaStr(strCol) & " ,RfcClientes_Cp = " & PreparaStr(strCp) & " ,RfcClientes_Telefono = " & PreparaStr(strTel) & " ,RfcClientes_Fax = " & PreparaStr(strCel) & " ,RfcClientes_Email = " & PreparaStr(strEma) & " ,RfcClientes_RegFis = " & PreparaStr(strRegFis) & " ,RfcClientes_ClaveCiudad = " & PreparaStr(strCveCiu) & " ,RfcClientes_Num = " & PreparaStr(strNum) & " WHERE RfcClientes_Cli = " & PreparaStr(strCve)

            dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)

            strDatos = strCli
            Actualiza_datosRfc()

            Beep()

        Catch ex As Exception
        Finally
            dapCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Credit days and the monthly credit limit come from the text boxes only on this path. A blank
    ''' or non-numeric entry such as "abc" fails the implicit conversion and becomes 0.
    ''' </summary>
    Private Sub Actualizar_Cxc()

        Asignar_Campos()

        Try
            intDias = txtDias.Text.Trim
        Catch ex As Exception
            intDias = 0
        End Try

        Try
            decLimCreMes = txtLimCreMes.Text.Trim
        Catch ex As Exception
            decLimCreMes = 0D
        End Try

        Try
            ' The tax regime and CFDI use are saved as combo indexes, so this relies on the list
            ' order built by Carga_Combos.
            strCli = "UPDATE OpeCli SET OpeCli_Nom = " & PreparaStr(strNom) & " ,OpeCli_Dom = " & PreparaStr(strDom) & " ,OpeCli_Col = " & PreparaStr(strCol) & " ,OpeCli_Ciu = " & PreparaStr(strCveCiu) & " ,OpeCli_Num = " & PreparaStr(strNum) & " ,OpeCli_Cp = " & PreparaStr(strCp) & " ,OpeCli_Tel = " & PreparaStr(strTel) & " ,OpeCli_Fax = " & PreparaStr(strCel) & " ,OpeCli_Ema = " & PreparaStr(strEma) & " ,OpeCli_Dia = " & PreparaStr(intDias) & " ,OpeCli_Cre = " & PreparaStr(decLimCreMes) & " ,OpeCli_Rfc = " & PreparaStr(strRfc) & " ,OpeCli_RegFis = " & PreparaStr(cmbRegFis.SelectedIndex) & " ,OpeCli_UsoCfdi = " & PreparaStr(cmbUsoCfdi.SelectedIndex) & " WHERE OpeCli_Cve = " & PreparaStr(strCve)

            dapCli.UpdateCommand = New SqlCommand(strCli, cnnBDCli)

            strDatos = strCli
            Actualiza_datosCxc()

            Beep()

        Catch ex As Exception
        Finally
            dapCli.Dispose()
        End Try

    End Sub

#End Region

#End Region

#Region "Rutinas"

#Region "Asignar Valores"

    ''' <summary>
    ''' Copies the form fields into the shared fields that the UPDATE statements read. Each field
    ''' falls back to a default if reading it throws.
    ''' </summary>
    Private Sub Asignar_Campos()

        Try
            strRfc = txtRfc.Text.Trim
        Catch ex As Exception
            strRfc = ""
        End Try

        Try
            strNom = txtNom.Text.Trim
        Catch ex As Exception
            strNom = ""
        End Try

        Try
            strDom = txtDom.Text.Trim
        Catch ex As Exception
            strDom = ""
        End Try

        Try
            strCol = txtCol.Text.Trim
        Catch ex As Exception
            strCol = ""
        End Try

        Try
            strCp = txtCP.Text.Trim
        Catch ex As Exception
            strCp = ""
        End Try

        Try
            strTel = txtTel.Text.Trim
        Catch ex As Exception
            strTel = ""
        End Try

        Try
            strCel = txtCel.Text.Trim
        Catch ex As Exception
            strCel = ""
        End Try

        Try
            strEma = txtEma.Text.Trim
        Catch ex As Exception
            strEma = ""
        End Try

        Try
            ' SelectedIndex is -1 when nothing is selected, and that value is kept as is.
            intRegFis = cmbRegFis.SelectedIndex
        Catch ex As Exception
            intRegFis = 0
        End Try

        Try
            ' Takes the code prefix of the selected text. The "601" fallback applies only if this
            ' call throws.
            strRegFis = Mid(cmbRegFis.SelectedItem, 1, 4)
        Catch ex As Exception
            strRegFis = "601"
        End Try

        Try
            strCveCiu = txtCveCiu.Text.Trim
        Catch ex As Exception
            strCveCiu = ""
        End Try

        Try
            strNum = txtNum.Text.Trim
        Catch ex As Exception
            strNum = ""
        End Try

    End Sub

#End Region

#End Region

#Region "Funciones"

#Region "Cliente"

    ''' <summary>
    ''' Sets bolExiCliPdv, which Proceso_Grabar uses to choose between modify and insert. The key is
    ''' taken from the text box as typed, while Proceso_Grabar trims it.
    ''' </summary>
    Private Sub Leer_CliPdv2()

        Try

            bolExiCliPdv = False

            cnnBDCli.ConnectionString = modstrcnnBDPdv
            cnnBDCli.Open()

            strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(txtCve.Text)
            cmdCli = New SqlCommand(strCli, cnnBDCli)

            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows = True Then
                If darCli.Read = True Then
                    bolExiCliPdv = True
                End If 'read
            End If 'rows

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDCli.Close()
            cnnBDCli.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The found flag is reset only after Open succeeds, so a failed connection leaves bolExiCliOpe
    ''' at its previous value.
    ''' </summary>
    Private Sub Leer_CliOpe2()

        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            bolExiCliOpe = False

            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(txtCve.Text)
            cmdCli = New SqlCommand(strCli, cnnBDOpe)

            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpe)
            darCli = cmdCli.ExecuteReader

            If darCli.HasRows = True Then

                If darCli.Read = True Then

                    ' The receivables name fills strNom only when the client is absent from the
                    ' point-of-sale table. This keeps a name already loaded from there from being
                    ' overwritten.
                    If bolExiCliPdv = False Then
                        Try
                            strNom = darCli.GetString(2).Trim
                        Catch ex As Exception
                            strNom = ""
                        End Try
                    End If

                    bolExiCliOpe = True

                End If 'read

            End If 'rows

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            If Not darCli Is Nothing Then darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the city key in strCveCiu and fills the city name and state from columns 1 and 2.
    ''' If no row matches, strCiu and strEdo keep their earlier values.
    ''' </summary>
    Private Sub Leer_Ciudad()

        Try

            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()

            strCiux = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = " & PreparaStr(strCveCiu)

            cmdCiu = New SqlCommand(strCiux, cnnBDOpeCli)

            dapCiu.SelectCommand = New SqlCommand(strCiux, cnnBDOpeCli)
            darCiu = cmdCiu.ExecuteReader

            If darCiu.HasRows = True Then

                If darCiu.Read = True Then

                    Try
                        strCiu = darCiu.GetString(1).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try

                    Try
                        strEdo = darCiu.GetString(2).Trim
                    Catch ex As Exception
                        strEdo = ""
                    End Try

                End If 'read

            End If 'rows

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            If Not darCiu Is Nothing Then darCiu.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try

    End Sub

#End Region

#End Region

#Region "Botones"

    ''' <summary>
    ''' Starts a new entry by selecting the first item of cmbCli and clearing the form. Setting
    ''' index 0 throws if cmbCli has no items.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        cmbCli.SelectedIndex = 0

        Inicializar_Campos()

        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
