' Polls the point-of-sale database on a timer and sends each pending order: rows of vwCtaTab with
' status '0' are read, marked '1', enriched with customer lines, and their product lines are sent
' in two passes (lines flagged 'V', then the rest). After orders, the same tick prints notes and
' collection notes. The routines share state through form-level fields such as intCve, mPos, mCli,
' strPlu, davCli and the open connections. One routine sets these fields and the next reads them,
' so the call order inside Enviar_comandas matters. SQL text is built by concatenation, with each
' value passed through PreparaStr.
#Region "Imports"

Imports System.Data.SqlClient

#End Region

Partial Public Class Form1
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Finds the first row in davImp whose aCve equals mImp and copies its URL, vector, printer type
   ''' and command vector into fields. A column that fails to convert, for example a DBNull, falls
   ''' back to a default. bolExiste tells the caller whether a match was found; without one, the
   ''' defaults set below remain.
   ''' </summary>
   Private Sub Leer_Impresora()
      bolExiste = False
      strVecImp = StrDup(50, "0")
      strVecCmd = StrDup(50, " ")
      mNomImpCom = ""
      intTipImp = 0
      For intImp = 0 To davImp.Count - 1
         If mImp = davImp.Item(intImp).Item("aCve") Then
            Try
               mNomImpCom = davImp.Item(intImp).Item("aUrl").Trim
            Catch ex As Exception
               mNomImpCom = ""
            End Try
            Try
               strVecImp = davImp.Item(intImp).Item("aVec")
            Catch ex As Exception
               strVecImp = StrDup(100, "0")
            End Try
            Try
               intTipImp = davImp.Item(intImp).Item("aTipImp")
            Catch ex As Exception
               intTipImp = 0
            End Try
            Try
               strVecCmd = davImp.Item(intImp).Item("aVecCmd")
            Catch ex As Exception
               strVecCmd = StrDup(50, " ")
            End Try
            bolExiste = True
            ' First match wins; later rows with the same aCve are ignored.
            Exit For
         End If
      Next
   End Sub

   ''' <summary>
   ''' Returns "" on success or the exception text on failure. The Finally block closes and disposes
   ''' cnnBDPdv even after a successful Open, so this only probes the connection string and leaves
   ''' nothing open for later use.
   ''' </summary>
   Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", _
                                 Optional ByVal Password As String = "", _
                                 Optional ByVal DataSource As String = "") As String
      ' A connection that is already open is reported as fine without being probed.
      If cnnBDPdv.State <> ConnectionState.Open Then
         Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            '        Everything is fine. Tell the user.
            Return ""
         Catch ex As Exception
            '        There was an error. ALWAYS clean up and
            '        tell the user what the error was.
            Return ex.Message
         Finally
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
         End Try
      Else
         Return ""
      End If
   End Function

   ''' <summary>
   ''' Expects exactly one argument after the executable path (argument 0). No argument, or any
   ''' extra argument, shows a message box and closes the form.
   ''' </summary>
   Private Sub Leer_Instancia()
      'Verificar la cantidad de argumentos
      If Environment.GetCommandLineArgs.Count = 1 Then
         MsgBox("Error en Argumentos")
         Me.Close()
      Else
         'Argumentos: Servidor 
         'Verificar longitud argumento 1 = servidor, debe ser uno o mayor 
         For intArg = 1 To Environment.GetCommandLineArgs.Count - 1
            Select Case intArg
               Case 1
                  modSvrSql = Environment.GetCommandLineArgs(intArg)
                  ' Keeps the part before the first backslash: "POS01\SQLEXPRESS" gives modSvrSql
                  ' "POS01\SQLEXPRESS" and modSvrPos "POS01". Without a backslash, the whole
                  ' argument is kept.
                  modSvrPos = modSvrSql.Split("\")(0)
                  mServerPos = modSvrPos
               Case Else
                  MsgBox("Error en Argumentos")
                  Me.Close()
            End Select
         Next
      End If
   End Sub

   ''' <summary>
   ''' Turns a value into a SQL literal. Blank or whitespace-only input becomes the unquoted word
   ''' NULL. Otherwise apostrophes are doubled and trailing spaces dropped, while leading spaces
   ''' stay: "O'Hara  " becomes 'O''Hara'. Integer callers such as PreparaStr(intCve) are converted
   ''' to String first, so 15 becomes '15'.
   ''' </summary>
   Private Function PreparaStr(ByVal strValor As String) As String
      'quitar espacios en blanco a la derecha
      If strValor.Trim = "" Then
         Return "NULL"
      End If
      'cambiar cada ocurrencia del apostrofe por dos apostrofes
      strValor = Replace(strValor, "'", "''")
      Return "'" & strValor.TrimEnd & "'"
   End Function

#Region "Rutina Principal"

   'Rutina principal
   Private Sub Timer1_Tick(ByVal sender As Object, _
                           ByVal e As System.EventArgs) _
                           Handles Timer1.Tick
      'Ejecutar cada 5 segundos
      intK = intK + 1
      ' intK climbs 1 to 6 and resets to 0, so the work runs on every sixth tick. Disabling the
      ' timer first keeps a slow database or printer pass from being re-entered by later ticks.
      If intK > 5 Then
         'Detiene el temporizador
         Timer1.Enabled = False
         'Verificar Lugar (Local-Remoto) y Tipo de Consultas (Comandas-Notas).
         bolCmdCons = False
         'ENVIO COMANDAS
         Try
            'Cargar comandas que aun no han sido enviadas
            Enviar_comandas()
         Catch ex As Exception
            'Actualizar registro de errores -   
            strMsgLog = "ERROR al enviar comanda - " & ex.Message.ToString
            ' Grabar_ErrLog reads the shared strMsgLog, so the message must be set before the
            ' call. Each stage has its own Try, so a failure in sending orders does not stop notes
            ' from printing.
            Grabar_ErrLog()
         End Try

         '--IMPRIMIR NOTAS
         Try
            Imprimir_Notas()
         Catch ex As Exception
            'Actualizar registro de errores -   
            strMsgLog = "ERROR al imprimir nota - " & ex.Message.ToString
            Grabar_ErrLog()
         End Try

         '--IMPRIMIR NOTAS DE COBRO (NO PAGADAS AUN)
         Try
            Imprimir_NotasDeCobro()
         Catch ex As Exception
            'Actualizar registro de errores -   
            strMsgLog = "ERROR al imprimir nota - " & ex.Message.ToString
            Grabar_ErrLog()
         End Try

         'Rehabilita el temporizador
         Timer1.Enabled = True
         ' Restarts the count so the next batch waits another six ticks.
         intK = 0
      End If
   End Sub

#End Region

#Region "Rutinas de Comandas"
   Private Sub Enviar_comandas()

      ' Leer_Comandas fills davCta from strCta. Status '0' marks unsent orders, and
      ' Actualizar_Status sets it to '1' so the next tick skips them.
      strCta = "SELECT * FROM vwCtaTab" & _
            " WHERE aSta = " & PreparaStr("0") & _
            " ORDER BY aCve"
      Leer_Comandas()

      ' With nothing pending, the routine returns before any connection is opened, so the Finally
      ' cleanup below is not needed.
      If davCta.Count <= 0 Then
         Exit Sub
      End If

      ' cnnBDTab carries the status and counter updates and cnnBDPrg the print-count reads. Both
      ' stay open for the whole loop.
      cnnBDTab.ConnectionString = modstrcnnBDPdv
      cnnBDTab.Open()

      ' Flag 12 of mVecPdv decides whether cnnBDCta is used. The same test guards Leer_mNomCta and
      ' the close in Finally, so the three checks must stay in step.
      If Mid(mVecPdv, 12, 1) <> "1" Then
         cnnBDCta.ConnectionString = modstrcnnBDPdv
         cnnBDCta.Open()
      End If

      cnnBDPrg.ConnectionString = modstrcnnBDPdv
      cnnBDPrg.Open()
      cnnBDCdx2.ConnectionString = modstrcnnBDPdv
      cnnBDCdx2.Open()

      ' The Try wraps the whole loop, so an exception ends processing of the remaining orders.
      ' Those orders keep status '0' and are picked up on a later tick.
      Try
      For intC = 0 To davCta.Count - 1

         'Leer datos de empresa para cada nota
         Leer_CliGrl()

         Try
            intCve = davCta.Item(intC).Item("aCve")
         Catch ex As Exception
            intCve = 0
         End Try

         'Obtener numero de veces impresa
         If Mid(mVecPdv, 117, 1) = "1" Then
            ' Flag 117 of mVecPdv enables reading the stored print count. Otherwise intNumImp is
            ' 0.
            Leer_NumImp()
         Else
            'Inicializar mostrar en monitor
            intNumImp = 0
         End If

         ' The order is marked '1' before its lines are sent. From here on the polling query no
         ' longer selects it, whatever happens later in this iteration.
         Actualizar_Status()

         'Inicializar Pos 
         Try
            mPos = davCta.Item(intC).Item("aPos")
         Catch ex As Exception
            mPos = ""
         End Try

         'Verificar Impresora de Producto
         'Asignar numero y descripcion de impresora si no encuentra se queda con la que viene del PLU o RefSuc
         If Mid(mVecPdv, 47, 1) = "1" Then
            ' Flag 47 of mVecPdv enables reloading the printer assignment data before lines are
            ' routed.
            Cargar_VistaPrg()
         End If

         Leer_Pos()
         'Inicializar Cuenta
         Try
            mCta = davCta.Item(intC).Item("aCta")
         Catch ex As Exception
            mCta = ""
         End Try
         lblCta.Text = mCta
         'Actualizar numero de cuentas enviadas
         intEnv = intEnv + 1
         lblEnv.Text = intEnv.ToString
         'Inicializar Posicion de la Empresa
         Try
            mEmp = davCta.Item(intC).Item("aEmp")
         Catch ex As Exception
            mEmp = ""
         End Try
         'Inicializar Nombre Empresa (frase en linea)
         Try
            mNomEmpC = davCta.Item(intC).Item("aNomC").Trim
         Catch ex As Exception
            mNomEmpC = ""
         End Try
         'Inicializar Personas
         Try
            mPer = davCta.Item(intC).Item("aPer")
         Catch ex As Exception
            mPer = "1"
         End Try
         'Inicializar Numero de Nota
         Try
            mNumNota = davCta.Item(intC).Item("aNot")
         Catch ex As Exception
            mNumNota = "1"
         End Try
         'Inicializar Tipo
         Try
            mTip = davCta.Item(intC).Item("aTip")
         Catch ex As Exception
            mTip = 1
         End Try
         'Inicializar cliente
         Try
            mCli = davCta.Item(intC).Item("aCli").Trim
            ' mTel = 1 only when aCli was read. This steers Cargar_DatosCliente to the telephone
            ' path, and mTel is reset to 0 once customer data is built.
            mTel = 1
         Catch ex As Exception
            mCli = ""
         End Try
         'Leer Nombre Cuenta
         If Mid(mVecPdv, 12, 1) <> "1" Then
            Leer_mNomCta()
         End If
         'Vaciar datos de cliente
         If mCli <> "" Then
            Leer_Cliente()
         Else
            Inicializar_CamposCliente()
         End If
         'Buscar caso de a mesa sin opcion de cliente
         If davCli.Count = 0 Then
            Cargar_DatosCliente()
         End If
         ' DataView is a reference type, so modDataViewCli and davCli are the same object
         ' afterwards; rows added to one appear in the other.
         modDataViewCli = davCli
         mTel = 0

         'Leer producto
         'ENVIO DE VOD
         davRef.RowFilter = ""
         ' Limits the reference rows to this order's position. An empty mPos produces the filter
         ' "aPos = NULL".
         davRef.RowFilter = "aPos = " & PreparaStr(mPos)
         ' First pass: only lines whose PdvCdxTab_Vod is 'V', in PdvCdxTab_Con order. Leer_Plus
         ' runs strPlu into davPlu, and strVodX tells the sending routines which pass is running.
         strPlu = "SELECT PdvCdxTab.PdvCdxTab_Cve AS aCve," & _
            " PdvCdxTab.PdvCdxTab_Plu AS aPlu," & _
            " PdvCdxTab.PdvCdxTab_Can AS aCan," & _
            " PdvCdxTab.PdvCdxTab_NomL AS aNomL," & _
            " PdvPlu.PdvPlu_Mod AS aMod," & _
            " PdvCdxTab.PdvCdxTab_Vod AS aVod," & _
            " PdvCdxTab.PdvCdxTab_Not AS aNot," & _
            " PdvPlu.PdvPlu_NomC AS aNomC" & _
            " FROM   PdvCdxTab INNER JOIN" & _
            " PdvPlu ON PdvCdxTab.PdvCdxTab_Plu = PdvPlu.PdvPlu_Cve" & _
            " WHERE PdvCdxTab.PdvCdxTab_Cve = " & PreparaStr(intCve) & _
            " AND PdvCdxTab.PdvCdxTab_Vod = " & PreparaStr("V") & _
            "  ORDER BY PdvCdxTab.PdvCdxTab_Con ASC"
         Leer_Plus()
         Leer_Suc()

         If davPlu.Count > 0 Then
            strVodX = "V"
            Cargar_Plus()
            Asignar_Imp2()
            Enviar_Comanda()
         End If

         'ENVIO NO_VOD
         strPlu = "SELECT PdvCdxTab.PdvCdxTab_Cve AS aCve," & _
            " PdvCdxTab.PdvCdxTab_Plu AS aPlu," & _
            " PdvCdxTab.PdvCdxTab_Can AS aCan," & _
            " PdvCdxTab.PdvCdxTab_NomL AS aNomL," & _
            " PdvPlu.PdvPlu_Mod AS aMod," & _
            " PdvCdxTab.PdvCdxTab_Vod AS aVod," & _
            " PdvCdxTab.PdvCdxTab_Not AS aNot," & _
            " PdvPlu.PdvPlu_NomC AS aNomC" & _
            " FROM   PdvCdxTab INNER JOIN" & _
            " PdvPlu ON PdvCdxTab.PdvCdxTab_Plu = PdvPlu.PdvPlu_Cve" & _
            " WHERE PdvCdxTab.PdvCdxTab_Cve = " & PreparaStr(intCve) & _
            " AND NOT PdvCdxTab.PdvCdxTab_Vod = " & PreparaStr("V") & _
            " ORDER BY PdvCdxTab.PdvCdxTab_Con ASC"
         Leer_Plus()

         If davPlu.Count > 0 Then
            strVodX = ""
            Cargar_Plus()
            Asignar_Imp2()
            Enviar_Comanda()
            ' The print counter is bumped only when this second pass had lines. An order with only
            ' 'V' lines is not counted.
            Actualiza_PdvCtaTabX()
         End If

      Next

      Finally
      ' Closes what was opened before the Try, using the same flag-12 test as the open.
      cnnBDCdx2.Close()
      cnnBDCdx2.Dispose()

      cnnBDPrg.Close()
      cnnBDPrg.Dispose()

      cnnBDTab.Close()
      cnnBDTab.Dispose()

      If Mid(mVecPdv, 12, 1) <> "1" Then
         cnnBDCta.Close()
         cnnBDCta.Dispose()
      End If
      End Try

   End Sub

   ''' <summary>
   ''' Reads the print count of order intCve from column 2 of its PdvCtaTabX row over the already
   ''' open cnnBDPrg. No row, a NULL or a non-Int32 value gives 0. Other errors are swallowed.
   ''' </summary>
   Private Sub Leer_NumImp()
      Try
         'Inicializar
         intNumImp = 0
         strPrg = "SELECT * FROM PdvCtaTabX " & _
            " WHERE PdvCtaTabX_PtrTab = " & PreparaStr(intCve)
         cmdPrg = New SqlCommand(strPrg, cnnBDPrg)
         dapPrg.SelectCommand = New SqlCommand(strPrg, cnnBDPrg)
         darPrg = cmdPrg.ExecuteReader
         If darPrg.HasRows Then
            If darPrg.Read = True Then
               '2-NumImp
               Try
                  intNumImp = darPrg.GetInt32(2)
               Catch ex As Exception
                  intNumImp = 0
               End Try
            End If
         End If
      Catch ex As Exception
      Finally
         cmdPrg.Dispose()
         dapPrg.Dispose()
         ' Closing the reader frees cnnBDPrg for the next command, because an open reader blocks
         ' other commands on the same SqlConnection.
         If Not darPrg Is Nothing Then darPrg.Close()
      End Try
   End Sub

   ''' <summary>
   ''' Reads column 1 of the PdvCtaTab row for intCve into strCveCta over cnnBDEnv, which must
   ''' already be open. Any failure leaves it "".
   ''' </summary>
   Private Sub Leer_CveCta()
      Try
         'Inicializar Cve Cta
         strCveCta = ""
         strEnv = "SELECT * FROM PdvCtaTab " & _
            " WHERE PdvCtaTab_Cve = " & PreparaStr(intCve)
         cmdEnv = New SqlCommand(strEnv, cnnBDEnv)
         dapEnv.SelectCommand = New SqlCommand(strEnv, cnnBDEnv)
         darEnv = cmdEnv.ExecuteReader
         If darEnv.HasRows Then
            If darEnv.Read = True Then
               '1-Cta
               Try
                  strCveCta = darEnv.GetString(1).Trim
               Catch ex As Exception
                  strCveCta = ""
               End Try
            End If
         End If
      Catch ex As Exception

      Finally
         cmdEnv.Dispose()
         dapEnv.Dispose()
         If Not darEnv Is Nothing Then darEnv.Close()
      End Try
   End Sub

   ''' <summary>
   ''' Counts vwNumEnv rows for strCveCta, so Leer_CveCta must run first to set that key. Any
   ''' failure gives 0.
   ''' </summary>
   Private Sub Leer_NumEnv()
      Try
         'Cargar Numero de Enviados
         strEnv = "SELECT COUNT(aPtrCta) FROM vwNumEnv " & _
            " WHERE aCta = " & PreparaStr(strCveCta)
         cmdSum = New SqlCommand(strEnv, cnnBDEnv)
         Try
            Dim numEnv = cmdSum.ExecuteScalar
            If IsDBNull(numEnv) Then
               intNumEnv = 0
            Else
               intNumEnv = numEnv
            End If
         Catch ex As Exception
            intNumEnv = 0
         End Try
      Catch ex As Exception

      Finally
         cmdEnv.Dispose()
         dapEnv.Dispose()
         If Not darEnv Is Nothing Then darEnv.Close()
      End Try
   End Sub

   ''' <summary>
   ''' Adds one to the print counter for intCve. If no PdvCtaTabX row exists, the UPDATE changes
   ''' zero rows and raises no error.
   ''' </summary>
   Private Sub Actualiza_PdvCtaTabX()
      strTab = "UPDATE PdvCtaTabX" & _
      " SET PdvCtaTabX_NumImp = PdvCtaTabX_NumImp + 1" & _
      " WHERE PdvCtaTabX_PtrTab = " & PreparaStr(intCve)
      dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDTab)
      Try
         cmdTab = New SqlCommand(strTab, cnnBDTab)
         cmdTab.ExecuteNonQuery()
      Catch ex As Exception
         'Actualizar registro de errores -   
         strMsgLog = "ERROR Actualizar_Status PdvCtaTabX_Sta - " & ex.Message.ToString
         Grabar_ErrLog()
      End Try
      cmdTab.Dispose()
   End Sub

#End Region

   ''' <summary>
   ''' Opens and disposes its own cnnBDCli on each call and reads PdvCli columns by ordinal. Fields
   ''' are cleared first, so a missing client leaves blanks and bolExiste stays False.
   ''' </summary>
   Private Sub Leer_Cliente()
      Try
         bolExiste = False

         'Inicializar datos de cliente
         Inicializar_CamposCliente()

         cnnBDCli.ConnectionString = modstrcnnBDPdv
         cnnBDCli.Open()

         strCli = "SELECT * FROM PdvCli WHERE PdvCli_Cve = " & PreparaStr(mCli)
         cmdCli = New SqlCommand(strCli, cnnBDCli)
         dapCli.SelectCommand = New SqlCommand(strCli, cnnBDCli)
         darCli = cmdCli.ExecuteReader
         If darCli.HasRows Then
            If darCli.Read = True Then
               '1-Nombre
               Try
                  strNomCli = darCli.GetString(1).Trim
               Catch ex As Exception
                  strNomCli = ""
               End Try
               '2-Domicilio
               Try
                  strDomCli = darCli.GetString(2).Trim
               Catch ex As Exception
                  strDomCli = ""
               End Try
               '3-Colonia
               Try
                  strColCli = darCli.GetString(3).Trim
               Catch ex As Exception
                  strColCli = ""
               End Try
               '4-Ciudad
               Try
                  strCiuCli = darCli.GetString(4).Trim
               Catch ex As Exception
                  strCiuCli = ""
               End Try
               '5-CP
               Try
                  strCpCli = darCli.GetString(5).Trim
               Catch ex As Exception
                  strCpCli = ""
               End Try
               If strCpCli <> "" Then
                  ' A postal code is appended to the city: "Monterrey" with "64000" gives
                  ' "Monterrey   CP 64000".
                  strCiuCli = strCiuCli & "   CP " & strCpCli
               End If
               '9-VecCli
               Try
                  mVecCli = darCli.GetString(9).Trim
               Catch ex As Exception
                  ' A missing customer vector becomes 100 '0' flags.
                  mVecCli = StrDup(100, "0")
               End Try
               '11-Linea1
               Try
                  strLin1Cli = darCli.GetString(11).Trim
               Catch ex As Exception
                  strLin1Cli = ""
               End Try
               '12-Linea2
               Try
                  strLin2Cli = darCli.GetString(12).Trim
               Catch ex As Exception
                  strLin2Cli = ""
               End Try
               '13-Linea3
               Try
                  strLin3Cli = darCli.GetString(13).Trim
               Catch ex As Exception
                  strLin3Cli = ""
               End Try
               '14-Linea4
               Try
                  strLin4Cli = darCli.GetString(14).Trim
               Catch ex As Exception
                  strLin4Cli = ""
               End Try
               bolExiste = True
            End If
         End If
      Catch ex As Exception
         'Actualizar registro de errores -   
         strMsgLog = "ERROR Leer_Cliente - " & ex.Message.ToString
         Grabar_ErrLog()
      Finally
         cmdCli.Dispose()
         dapCli.Dispose()
         If Not darCli Is Nothing Then darCli.Close()
         cnnBDCli.Close()
         cnnBDCli.Dispose()
      End Try
   End Sub

   ''' <summary>
   ''' Blanks every customer field and then calls Leer_CliGrl. Leer_Cliente relies on this to start
   ''' from an empty state.
   ''' </summary>
   Private Sub Inicializar_CamposCliente()
      'Inicializar datos de cliente
      strNomCli = ""
      strDomCli = ""
      strColCli = ""
      strCiuCli = ""
      strCpCli = ""
      mVecCli = StrDup(100, "0")
      strLin1Cli = ""
      strLin2Cli = ""
      strLin3Cli = ""
      strLin4Cli = ""
      Leer_CliGrl()
   End Sub

   ''' <summary>
   ''' mCre chooses the lines. With 0, only telephone orders add lines. With 1, telephone orders use
   ''' Asignar_DatosTel and others get the general block: only the name when flag 8 is "1",
   ''' otherwise all four lines. With 2 or any other value, nothing is added.
   ''' </summary>
   Private Sub Cargar_DatosCliente()
      Select Case mCre
         'Con ninguno
         Case 0
            'Agregado telefono
            If mTel > 0 Then
               Asignar_DatosTel()
            End If
            'Pendiente de cobro (aCob = 0 o 1)
         Case 1
            'Agregado telefono
            If mTel > 0 Then
               Asignar_DatosTel()
            Else
               If Mid(mVecPdv, 8, 1) = "1" Then
                  intMax = 1
               Else
                  intMax = 4
               End If
               Asignar_CliGrl()
            End If
            'Captura libre de datos 
         Case 2

      End Select
   End Sub

   ''' <summary>
   ''' Adds up to four general lines, then one row with an empty description, then the four
   ''' telephone lines. Flag 132 blanks every line, leaving only that empty row.
   ''' </summary>
   Private Sub Asignar_DatosTel()

      intMax = 4

      'Cargar los datos del cliente
      Asignar_CliGrl()

      strDesCli = ""
      Asignar_GridCli()

      'Cargar los cuatro renglones de la consulta por telefono
      For intD1 = 1 To 4
         Select Case intD1
            Case 1
               strDesCli = strLin1Cli
            Case 2
               strDesCli = strLin2Cli
            Case 3
               strDesCli = strLin3Cli
            Case 4
               strDesCli = strLin4Cli
         End Select
         'CONDICIONAL PARA LAS LINEAS DE TELEFONO
         If Mid(mVecPdv, 132, 1) = "1" Then
            strDesCli = ""
         End If
         If strDesCli <> "" Then
            Asignar_GridCli()
         End If
      Next
   End Sub

   ''' <summary>
   ''' Appends one row to davCli with aDes set from the shared strDesCli. EndEdit commits the new
   ''' row to the view.
   ''' </summary>
   Private Sub Asignar_GridCli()
      Try
         'SE MANDO LLAMAR RUTINA Asignar_GridCli
         'los conceptos para control de nota de caja no tiene que ir ni el identificador ni la clave del concepto
         Dim drw As System.Data.DataRowView = davCli.AddNew
         drw.BeginEdit()
         drw.Item("aDes") = strDesCli
         drw.EndEdit()
      Catch ex As Exception
         'Actualizar registro de errores -   
         strMsgLog = "ERROR Asignar_GridCli - " & ex.Message.ToString
         Grabar_ErrLog()
      End Try
   End Sub
   Private Sub Asignar_CliGrl()
      For intD1 = 1 To intMax
         Select Case intD1
            Case 1
               strDesCli = strNomCli
            Case 2
               strDesCli = strDomCli
            Case 3
               strDesCli = strColCli
            Case 4
               strDesCli = strCiuCli
         End Select
         'CONDICIONAL PARA LAS LINEAS DE TELEFONO
         If Mid(mVecPdv, 132, 1) = "1" Then
            strDesCli = ""
         End If
         If strDesCli <> "" Then
            Asignar_GridCli()
         End If
      Next
   End Sub

   ''' <summary>
   ''' Sets status '1' for order intCve over cnnBDTab. A failure is logged and the order loop
   ''' continues.
   ''' </summary>
   Private Sub Actualizar_Status()
      '--Actualizar status - Cambio de status-

      'Actualizar registro de comandas
      strTab = "UPDATE PdvCtaTab" & _
      " SET PdvCtaTab_Sta = " & PreparaStr("1") & _
      " WHERE PdvCtaTab_Cve = " & PreparaStr(intCve)
      dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDTab)
      Try
         cmdTab = New SqlCommand(strTab, cnnBDTab)
         cmdTab.ExecuteNonQuery()
      Catch ex As Exception
         'Actualizar registro de errores
         strMsgLog = "ERROR Actualizar_Status PdvCtaTab_Sta - " & ex.Message.ToString
         Grabar_ErrLog()
      End Try
      cmdTab.Dispose()
   End Sub

End Class
