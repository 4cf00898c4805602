' Reads and updates account rows in the point-of-sale database, writes error messages to a log
' table, feeds an on-screen letter keypad, and styles keypad and other buttons from rows stored
' per tab. The methods pass data through form-level fields. A caller puts SQL text or account
' codes in fields such as strCta, strDatos, mCta2, mAbr2 or intPtr, then calls a reader or
' updater. That method leaves its results in fields such as bolExisteCta, strStaAct, mPtr and
' mPtr2. Every database access sets the connection string, opens, runs one command, and closes and
' disposes the connection in Finally. Button styling needs its steps in order: map buttons into
' the intB3 or intB7 arrays, fill the colour combo, then read and apply the layout rows.
Imports System.Net.WebRequestMethods
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Security
Imports PosPdv.clsConsultas
Imports System.Drawing.Drawing2D

Partial Public Class frmPos_Transferencias
    Inherits System.Windows.Forms.Form

#Region "Control Errores"

    Private Sub Grabar_ErrLogMsg()

        ' **************************************************************
        ' Descripcion: Se conecta a la base SQLExpress del PDV y genera
        '              el log de errores.
        ' Creacion   : 15Set2011
        '
        ' Modificacion:
        '              29Dic2013 - Se agrega control para que no venga vacio el campo
        '              de mensaje de error y se envia el numero del POS
        '
        ' **************************************************************

        strMsgLog = mMsg1

        ' Every failure path returns without raising or showing anything, so a failed log write
        ' never interrupts the caller.
        Try
            strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            strMsgLog = mMsg1
            ' Keeps only the first 250 characters of the message; a 300-character message is cut
            ' to characters 1 through 250.
            If Len(strMsgLog) > 250 Then
                strMsgLog = Mid(strMsgLog, 1, 250)
            End If

            Try
                ' The values are positional and follow the column order of PdvMsgErr: timestamp,
                ' POS, company, account, message. Each goes through PreparaStr, so a blank one is
                ' stored as NULL.
                strMsg = "INSERT INTO PdvMsgErr VALUES (" & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mEmp) & "," & PreparaStr(mCta) & "," & PreparaStr(strMsgLog) & ")"

                dapMsg.InsertCommand = New SqlCommand(strMsg, cnnBDMsg)
                cnnBDMsg.ConnectionString = modstrcnnBDPdv
                cnnBDMsg.Open()
                cmdMsg = New SqlCommand(strMsg, cnnBDMsg)
                cmdMsg.ExecuteNonQuery()
                Return
            Catch myerror As Exception
                Return
            Finally
                ' Finally runs after both Return statements, so the connection is closed on
                ' success and on failure alike.
                cmdMsg.Dispose()
                cnnBDMsg.Close()
                cnnBDMsg.Dispose()
            End Try
        Catch myerror As Exception
            Return
        End Try

    End Sub

#End Region

#Region "Funciones Conexion BD"

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace-only input becomes the unquoted word
    ''' NULL. Otherwise single quotes are doubled and the trimmed text is wrapped in quotes, so "
    ''' O'Hara " becomes 'O''Hara'. Numeric arguments such as intPtr arrive converted to text, so 15
    ''' becomes '15'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        ' **************************************************************
        ' Descripcion: Prepara cadena para Insert y Update sql.
        ' Creacion   : 07Jul2010
        ' **************************************************************

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            ' Quotes are doubled before trimming. Trimming afterwards only removes outer spaces,
            ' so the doubled quotes stay intact.
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

#End Region

#Region "Cuentas"

    ''' <summary>
    ''' Counts the selected rows of grdCdxF into intSel; with 3 of 5 rows selected, intSel ends at
    ''' 3. Grid row indexes are taken from the data view's count, so the grid must hold at least as
    ''' many rows as davCdxF. Otherwise the index fails, and nothing here catches it.
    ''' </summary>
    Private Sub Verificar_FilasSeleccionadas()

        intSel = 0

        For intI = 0 To davCdxF.Count - 1
            If grdCdxF.Rows(intI).Selected Then
                intSel = intSel + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a query for an active account (status '1') matching both the abbreviation in mAbr2
    ''' and the account in mCta2. Leer_Cuenta1 then runs whatever is in strCta.
    ''' </summary>
    Private Sub Leer_Ptr()

        strCta = "SELECT * FROM PdvCta WHERE PdvCta_Abr = " & PreparaStr(mAbr2) & " AND PdvCta_Cta = " & PreparaStr(mCta2) & " AND PdvCta_Sta = " & PreparaStr("1")
        Leer_Cuenta1()

    End Sub

    ''' <summary>
    ''' Sets the status to '1' on the row whose PdvCta_Con equals intPtr; InActivar_Cuenta below
    ''' does the same with '0'.
    ''' </summary>
    Private Sub Activar_Cuenta()

        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("1") & " WHERE PdvCta_Con = " & PreparaStr(intPtr)
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        ' Actualiza_datosCta executes strDatos, not strCta, so this copy is what decides which
        ' statement runs.
        strDatos = strCta
        Actualiza_datosCta()

    End Sub

    Private Sub InActivar_Cuenta()

        strCta = "UPDATE PdvCta SET PdvCta_Sta = " & PreparaStr("0") & " WHERE PdvCta_Con = " & PreparaStr(intPtr)
        dapCta.UpdateCommand = New SqlCommand(strCta, cnnBDCta)
        strDatos = strCta
        Actualiza_datosCta()

    End Sub

    Private Sub Actualiza_datosCta()

        ' Runs whatever SQL is in strDatos. A failure is shown to the user; rows affected are not
        ' checked.
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
            Return
        Catch myerror As Exception
            ' mMsg1 is the same field Grabar_ErrLogMsg writes to the log, so a later log call
            ' records this text.
            mMsg1Aut = "ERROR"
            mMsg1 = "No se actualizó la cuenta: " & myerror.Message
            mintMsgAut = 0
            Exhibir_Mensaje()
            Return
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the query already placed in strCta and reads only the first row returned.
    ''' </summary>
    Private Sub Leer_Cuenta1()

        Try
            ' These outputs are reset before the query, so a miss or a failure leaves strCve
            ' empty, mImpNot 0, strStaAct "0" and bolExisteCta False. mPtr, strAbr and strStaAbi
            ' are not reset and keep their previous values when no row is found.
            strCve = ""
            mImpNot = 0
            strStaAct = "0"
            bolExisteCta = False

            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            cmdCta = New SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader()

            ' Columns are read by ordinal position from SELECT *: 0, 7, 18 and 23. The column
            ' order of PdvCta must therefore stay fixed. Each read falls back to its own default
            ' on failure, such as a NULL or a type mismatch; for example, mPtr becomes -1.
            If darCta.HasRows AndAlso darCta.Read() Then
                Try
                    mPtr = darCta.GetInt32(0)
                Catch myerror As Exception
                    mPtr = -1
                End Try
                Try
                    strAbr = darCta.GetString(7).Trim
                Catch myerror As Exception
                    strAbr = ""
                End Try
                Try
                    strStaAct = darCta.GetString(18).Trim
                Catch myerror As Exception
                    strStaAct = "0"
                End Try
                Try
                    strStaAbi = darCta.GetString(23).Trim
                Catch myerror As Exception
                    strStaAbi = "0"
                End Try
                bolExisteCta = True
            End If

            Return

        Catch myerror As Exception
            ' An error on open or query is swallowed and bolExisteCta stays False, so callers
            ' cannot tell a failure from "not found".
            Return
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            ' The reader is closed before the connection; the check skips it when ExecuteReader
            ' never ran.
            If Not darCta Is Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up an account by number (mCta2) where PdvCta_StaAbi is '0', with no status filter.
    ''' mCta2 is both input and output: on a hit it is overwritten with the stored, trimmed value,
    ''' and on a miss it keeps the caller's value.
    ''' </summary>
    Private Sub Leer_Cuenta2()

        Try
            bolExisteCta = False
            strStaAct = "0"

            cnnBDCtaD.ConnectionString = modstrcnnBDPdv
            cnnBDCtaD.Open()

            strCtaD = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta2) & " AND PdvCta_StaAbi = " & PreparaStr("0")

            cmdCtaD = New SqlCommand(strCtaD, cnnBDCtaD)
            dapCtaD.SelectCommand = New SqlCommand(strCtaD, cnnBDCtaD)
            darCtaD = cmdCtaD.ExecuteReader()

            ' Fields fall back independently when a read fails: mPtr2 to -1, mPer and mNot to 1,
            ' and the text fields to "". A failed read of column 4 therefore clears mCta2.
            If darCtaD.HasRows AndAlso darCtaD.Read() Then
                Try
                    mPtr2 = darCtaD.GetInt32(0)
                Catch myerror As Exception
                    mPtr2 = -1
                End Try
                Try
                    mCta2 = darCtaD.GetString(4).Trim
                Catch myerror As Exception
                    mCta2 = ""
                End Try
                Try
                    mPer = darCtaD.GetInt32(5)
                Catch myerror As Exception
                    mPer = "1"
                End Try
                Try
                    mNot = darCtaD.GetInt32(6)
                Catch myerror As Exception
                    mNot = "1"
                End Try
                Try
                    mAbr2 = darCtaD.GetString(7).Trim
                Catch myerror As Exception
                    mAbr2 = ""
                End Try
                Try
                    strStaAct = darCtaD.GetString(18).Trim
                Catch myerror As Exception
                    strStaAct = "0"
                End Try
                Try
                    mNomCta = darCtaD.GetString(20).Trim
                Catch myerror As Exception
                    mNomCta = ""
                End Try
                bolExisteCta = True
            End If

            Return

        Catch myerror As Exception
            Return
        Finally
            cmdCtaD.Dispose()
            dapCtaD.Dispose()
            If Not darCtaD Is Nothing Then darCtaD.Close()
            cnnBDCtaD.Close()
            cnnBDCtaD.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only sets bolExisteCta. It is True when vwMes has a row whose aMes equals the typed key
    ''' strCve and whose aPx and aPy are not both '0'.
    ''' </summary>
    Private Sub Leer_Cuenta2AM()

        Try
            bolExisteCta = False

            cnnBDCtaD.ConnectionString = modstrcnnBDPdv
            cnnBDCtaD.Open()

            strCtaD = "SELECT * FROM vwMes   WHERE aMes = " & PreparaStr(strCve) & " AND NOT (aPx = '0' AND aPy = '0')"

            cmdCtaD = New SqlCommand(strCtaD, cnnBDCtaD)
            dapCtaD.SelectCommand = New SqlCommand(strCtaD, cnnBDCtaD)
            darCtaD = cmdCtaD.ExecuteReader()

            If darCtaD.HasRows AndAlso darCtaD.Read() Then
                bolExisteCta = True
            End If

            Return

        Catch myerror As Exception
            Return
        Finally
            cmdCtaD.Dispose()
            dapCtaD.Dispose()
            If Not darCtaD Is Nothing Then darCtaD.Close()
            cnnBDCtaD.Close()
            cnnBDCtaD.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same query as Leer_Cuenta2 but copies only the abbreviation (into strAbr2) and the
    ''' status. mPtr2, mCta2, mPer, mNot and mNomCta are left as they were.
    ''' </summary>
    Private Sub Leer_Cuenta3()

        Try
            bolExisteCta = False
            strAbr2 = ""
            strStaAct = "0"

            cnnBDCtaD.ConnectionString = modstrcnnBDPdv
            cnnBDCtaD.Open()

            strCtaD = "SELECT * FROM PdvCta WHERE PdvCta_Cta = " & PreparaStr(mCta2) & " AND PdvCta_StaAbi = " & PreparaStr("0")

            cmdCtaD = New SqlCommand(strCtaD, cnnBDCtaD)
            dapCtaD.SelectCommand = New SqlCommand(strCtaD, cnnBDCtaD)
            darCtaD = cmdCtaD.ExecuteReader()

            If darCtaD.HasRows AndAlso darCtaD.Read() Then
                Try
                    strAbr2 = darCtaD.GetString(7).Trim
                Catch myerror As Exception
                    strAbr2 = ""
                End Try
                Try
                    strStaAct = darCtaD.GetString(18).Trim
                Catch myerror As Exception
                    strStaAct = "0"
                End Try
                bolExisteCta = True
            End If

            Return

        Catch myerror As Exception
            Return
        Finally
            cmdCtaD.Dispose()
            dapCtaD.Dispose()
            If Not darCtaD Is Nothing Then darCtaD.Close()
            cnnBDCtaD.Close()
            cnnBDCtaD.Dispose()
        End Try

    End Sub

#End Region

#Region "Teclado Letras"

    ''' <summary>
    ''' Each letter button appends one uppercase letter to strCve and calls Asignar_txtCve. Pressing
    ''' A then B leaves strCve as "AB", the key that Leer_Cuenta2AM searches for.
    ''' </summary>
    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        strCve = strCve & "A"
        Asignar_txtCve()
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        strCve = strCve & "B"
        Asignar_txtCve()
    End Sub

    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        strCve = strCve & "C"
        Asignar_txtCve()
    End Sub

    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        strCve = strCve & "D"
        Asignar_txtCve()
    End Sub

    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        strCve = strCve & "E"
        Asignar_txtCve()
    End Sub

    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        strCve = strCve & "F"
        Asignar_txtCve()
    End Sub

    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click
        strCve = strCve & "G"
        Asignar_txtCve()
    End Sub

    Private Sub btnH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnH.Click
        strCve = strCve & "H"
        Asignar_txtCve()
    End Sub

    Private Sub btnI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnI.Click
        strCve = strCve & "I"
        Asignar_txtCve()
    End Sub

    Private Sub btnJ_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJ.Click
        strCve = strCve & "J"
        Asignar_txtCve()
    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        strCve = strCve & "K"
        Asignar_txtCve()
    End Sub

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        strCve = strCve & "L"
        Asignar_txtCve()
    End Sub

    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        strCve = strCve & "M"
        Asignar_txtCve()
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        strCve = strCve & "N"
        Asignar_txtCve()
    End Sub

    Private Sub btnO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnO.Click
        strCve = strCve & "O"
        Asignar_txtCve()
    End Sub

    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        strCve = strCve & "P"
        Asignar_txtCve()
    End Sub

    Private Sub btnQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQ.Click
        strCve = strCve & "Q"
        Asignar_txtCve()
    End Sub

    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        strCve = strCve & "R"
        Asignar_txtCve()
    End Sub

    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        strCve = strCve & "S"
        Asignar_txtCve()
    End Sub

    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        strCve = strCve & "T"
        Asignar_txtCve()
    End Sub

    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        strCve = strCve & "U"
        Asignar_txtCve()
    End Sub

    Private Sub btnV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnV.Click
        strCve = strCve & "V"
        Asignar_txtCve()
    End Sub

    Private Sub btnW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnW.Click
        strCve = strCve & "W"
        Asignar_txtCve()
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        strCve = strCve & "X"
        Asignar_txtCve()
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        strCve = strCve & "Y"
        Asignar_txtCve()
    End Sub

    ''' <summary>
    ''' Z closes the A–Z set; every handler above follows the same append-then-display pattern.
    ''' </summary>
    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        strCve = strCve & "Z"
        Asignar_txtCve()
    End Sub

#End Region

#Region "Nota"

    ''' <summary>
    ''' Asks for the employee first, then runs Proceso_Enter on the key the dialog returned.
    ''' </summary>
    Private Sub btnProRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProRep.Click

        Preguntar_Mesero()
        Proceso_Enter()

    End Sub

    ''' <summary>
    ''' Resets mAct to 0 before the dialog opens. ShowDialog is modal, so the copies below run only
    ''' after the dialog closes. The employee value is read from mPro and written to the text box,
    ''' the typed key and mCaj, replacing any letters typed earlier.
    ''' </summary>
    Private Sub Preguntar_Mesero()

        mAct = 0

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim frmForma As New frmPos_ConsultarEmp()
        frmForma.ShowDialog()
        frmForma.Dispose()

        System.Windows.Forms.Cursor.Current = Cursors.Default

        txtCve.Text = mPro
        strCve = mPro
        mCaj = strCve

    End Sub

#End Region

#Region "Teclado Letras Normales"

    ''' <summary>
    ''' Maps keypad buttons to slots 1 through 13 and leaves slot 0 unset. The slot number is the
    ''' aBtn value in vwBas, so a row with aBtn 2 styles btn1 and aBtn 13 styles btnEnter. This must
    ''' run before Exhibe_Teclado.
    ''' </summary>
    Private Sub Cargar_teclado()

        intB3(1) = btn0
        intB3(2) = btn1
        intB3(3) = btn2
        intB3(4) = btn3
        intB3(5) = btn4
        intB3(6) = btn5
        intB3(7) = btn6
        intB3(8) = btn7
        intB3(9) = btn8
        intB3(10) = btn9
        intB3(11) = btn00
        intB3(12) = btnBack
        intB3(13) = btnEnter

    End Sub

    ''' <summary>
    ''' Reads the layout rows for tab intTab and applies them one by one. Each row's values go into
    ''' shared fields, which Asignar_BotonPanTeclado then reads.
    ''' </summary>
    Private Sub Exhibe_Teclado()

        Leer_BtnTeclado()

        For intI = 0 To davBas.Count - 1
            Try
                intPan = davBas(intI)("aTab")
            Catch myerror As Exception
                intPan = 0
            End Try
            ' A row with no readable aBtn maps to slot 0, which holds no button. The styling calls
            ' then throw, and their own handlers swallow the errors.
            Try
                intBtn = davBas(intI)("aBtn")
            Catch myerror As Exception
                intBtn = 0
            End Try
            Try
                strTxt = davBas(intI)("aTxt").Trim
            Catch myerror As Exception
                strTxt = ""
            End Try
            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch myerror As Exception
                strAdj = ""
            End Try
            Try
                intExhTxt = davBas(intI)("aExhTxt")
            Catch myerror As Exception
                intExhTxt = 0
            End Try
            ' Defaults when a column is missing or NULL: aExhTxt 0 (show text), aLet 1 (white
            ' text), aTamLet 4, aNorNeg 1 (bold).
            Try
                intNegBla = davBas(intI)("aLet")
            Catch myerror As Exception
                intNegBla = 1
            End Try
            Try
                intTamLet = davBas(intI)("aTamLet")
            Catch myerror As Exception
                intTamLet = 4
            End Try
            Try
                intNorNeg = davBas(intI)("aNorNeg")
            Catch myerror As Exception
                intNorNeg = 1
            End Try

            Asignar_BotonPanTeclado()
        Next

    End Sub

    Private Sub Leer_BtnTeclado()

        Try

            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            ' Rows are ordered by aBtn, so buttons are styled in slot order. davBas ends up
            ' holding the table's default view for the loop in Exhibe_Teclado.
            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(intTab) & " ORDER BY aBtn"

            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)

            dasBas = New DataSet
            dapBas.Fill(dasBas, "tabBas")

            datBas = dasBas.Tables("tabBas")

            If dasBas Is Nothing = False Then

                davBas = New DataView
                davBas = dasBas.Tables("tabBas").DefaultView

            End If

            Return

        Catch myerror As Exception
            ' A failed read is swallowed, so davBas keeps whatever view it last held.
            Return
        Finally
            dapBas.Dispose()
            dasBas.Dispose()

            cnnBDBas.Close()
            cnnBDBas.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Applies the current row's image or colour, text colour, font and caption to the button in
    ''' slot intBtn.
    ''' </summary>
    Private Sub Asignar_BotonPanTeclado()

        Try
            ' The old image is detached before it is disposed, which releases any file an earlier
            ' Image.FromFile kept open.
            Dim imgAnt As System.Drawing.Image = intB3(intBtn).BackgroundImage
            intB3(intBtn).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch myerror As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch myerror As Exception
        End Try
        Try

            ' A value starting with a drive letter and ":\" is loaded as an image file;
            ' anything else, including "", is looked up as a colour name. Image.FromFile keeps the
            ' file open while the image is in use.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch myerror As Exception
                End Try
                ' Leer_Color takes its input from strImgX and returns its result in strColor.
                strImgX = strAdj
                Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch myerror As Exception
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = System.Drawing.Image.FromFile(strAdj)
                Catch myerror As Exception
                End Try
            End If

            ' aLet 0 gives black text and 1 white; any other value leaves the text colour
            ' unchanged.
            Try
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select

            Catch myerror As Exception
            End Try

            ' Font size is aTamLet plus 6 points, so the default 4 gives a 10-point font in the
            ' family named by mFuente.
            intTam = intTamLet + 6

            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select

            Catch myerror As Exception
            End Try

        Catch myerror As Exception
        End Try

        ' aExhTxt 0 shows the stored caption and 1 blanks it, for example leaving only the image.
        ' Other values leave the caption as it was.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxt
                Catch myerror As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch myerror As Exception
                End Try
        End Select

    End Sub

#End Region

#Region "Cargar y Asignar Combos"

    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

    ''' <summary>
    ''' Fills the combo with every KnownColor name, sorted and owner-drawn at 20 pixels per item.
    ''' Leer_Color checks names against this list, so it must be filled before buttons are styled.
    ''' </summary>
    Private Sub BindWebColors()
        cmbWebColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        Dim arrColorNames() As String = System.Enum.GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(arrColorNames)
        cmbWebColor.Sorted = True
    End Sub

    Private Sub cmbWebColor_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

        ' Index -1 is passed when there is no item to draw, such as an empty list or edit area.
        If (e.Index = -1) Then
            Return
        End If

        Dim myBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(Color.FromName(DirectCast(cmbWebColor.Items(e.Index), String)))
        ' Draws a 30-pixel outlined swatch in the item's own colour, then the colour name starting
        ' 35 pixels from the left edge.
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(myBrush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        myBrush.Dispose()
        e.Graphics.DrawString(DirectCast(cmbWebColor.Items(e.Index), String), cmbWebColor.Font, System.Drawing.Brushes.Black, 35.0F, e.Bounds.Top + 2)
        e.DrawFocusRectangle()

    End Sub

    Private Sub Leer_Color()

        ' In Visual Basic an empty string equals Nothing, so a blank aImg gives strColor Nothing.
        ' That is an empty Color, which is then assigned as the back colour.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Clearing the selection first means a name missing from the list leaves the index
                ' at -1. The Items(-1) read below then throws, and the catch sets strColor to
                ' Nothing. A name such as "Red" selects the item, while the string match is
                ' case-sensitive, so "red" does not.
                cmbWebColor.SelectedIndex = -1
                cmbWebColor.SelectedItem = strImgX
            Catch myerror As Exception
            End Try
            Try
                strColor = Color.FromName(cmbWebColor.Items(cmbWebColor.SelectedIndex))
            Catch myerror As Exception
                strColor = Nothing
            End Try
        End If

    End Sub

#End Region

#Region "Otros Botones"

    ''' <summary>
    ''' Maps btnSalir to slot 1 and btnNvaTransf to slot 2; this must run before
    ''' Exhibir_OtrosBotones.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()

        intB7(1) = btnSalir
        intB7(2) = btnNvaTransf

    End Sub

    ''' <summary>
    ''' Reads the button rows through Leer_BtnBas7 and translates stored button numbers into slots:
    ''' 58 becomes slot 1 and 43 becomes slot 2. Any other number is skipped. Asignar_Boton is then
    ''' called with intBtn holding the slot.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()

        For intI = 0 To davBas7.Count - 1

            Try
                intBtn = davBas7(intI)("aBtn")
            Catch myerror As Exception
                intBtn = 0
            End Try

            ' Only aBtn is read from each row here. Any other values Asignar_Boton uses must come
            ' from fields set elsewhere.
            Select Case intBtn

                Case 58
                    intBtn = 1
                    Asignar_Boton()

                Case 43
                    intBtn = 2
                    Asignar_Boton()

            End Select

        Next

    End Sub

#End Region


End Class
