' Runs a point-of-sale station in kiosk mode: a touch on the main picture opens a new customer
' account automatically and then shows the ordering form, while a touch on the date or version
' label asks for a PIN and, on a match, marks the station inactive in PdvPos and ends the program.
' Account opening chains Leer_Emp, which loads the company row into module globals, with
' Asignar_CtaAutomatica, which loops over Genera_Folio, Leer_Cta and Grabar_Cta until it finds a
' folio with no open account. Every database method builds its SQL as text through PreparaStr,
' opens a shared connection field, and closes and disposes it in its Finally block, so the
' connection string is set again before each Open. Data passes between methods through fields such
' as strCta, strDatos and intFolio and through module globals, so callers fill those before each
' call.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Math

Public Class frmPos_Kiosco
    'MODO KIOSCO 

    Dim cnnBDPdv As New SqlConnection
    ''' <summary>
    ''' Separate connection for account queries, so Leer_mAbr can read PdvEmp on cnnBDPdv while
    ''' Leer_Cta still holds its reader open here.
    ''' </summary>
    Private cnnBDCta As New SqlConnection
    Private cnnBDFol As New SqlConnection

    '-- Base Empresa
    Private dapPdv As New SqlDataAdapter
    Private cmdPdv As New SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As New DataSet
    Private strPdv As String

    '-- Base Cuenta
    Private dapCta As New SqlDataAdapter
    Private cmdCta As New SqlCommand
    Private darCta As SqlDataReader
    Private dasCta As New DataSet
    Private davCta As New DataView
    Private datCta As New DataTable
    Private strCta As String

    '-- Base Folio
    Private cmdFol As New SqlCommand
    Private strFol As String

    '-- Agregar Datos 
    Private strDatos As String
    Private cmdDatos As New SqlCommand

    ''' <summary>
    ''' Set True by Leer_Emp, Leer_mAbr and Leer_Prm when their query returned a row; bolExisteCta
    ''' does the same for Leer_Cta and drives the folio retry loop.
    ''' </summary>
    Private bolExiste As Boolean
    Private bolExisteCta As Boolean
    ''' <summary>
    ''' Counts folio attempts within one call of Asignar_CtaAutomatica.
    ''' </summary>
    Private intKont As Integer
    Private intFolio As Integer
    Private intDia As Integer

    Private strStaAct As String
    Private strStaAbi As String
    Private strCve As String
    Private strHor As String

    Private strFechaG As String
    Private strMsgLog As String
    Private strArch As String


    Private sizPantalla As System.Drawing.Size
    Private claResize As New claseResizeForm

    Private Sub frmPos_Kiosco_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim clRes As New claseLeerResolucion

        clRes.Leer_Resolucion()
        Try
            ' Takes the first character of the resolution text; when that fails mRes falls back to
            ' 0.
            mRes = Mid(mResolucion, 1, 1)
        Catch ex As Exception
            mRes = 0 '800X600
        End Try

        ' Each image is tried as .jpg first and as .png when the .jpg is absent; Mid(CurDir(), 1,
        ' 2) keeps the drive, such as "C:", and load errors are ignored so the picture box keeps
        ' its current background.
        If System.IO.File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Logo.jpg") Then
            Try : PicSierra.BackgroundImage = Image.FromFile("\SierraDocs\Pdv\Imagenes\Kiosco\Logo.jpg") : Catch ex As Exception : End Try
        Else
            Try : PicSierra.BackgroundImage = Image.FromFile("\SierraDocs\Pdv\Imagenes\Kiosco\Logo.png") : Catch ex As Exception : End Try
        End If

        If System.IO.File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Kiosco.jpg") Then
            Try : PictureBox2.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Kiosco.jpg") : Catch ex As Exception : End Try
        Else
            Try : PictureBox2.BackgroundImage = Image.FromFile(Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco\Kiosco.png") : Catch ex As Exception : End Try
        End If


        Definir_ResolucionPantalla()
        ' Only a resolution code of 1 rescales the controls to mWidht by mHeight and recenters the
        ' form; any other code keeps the designed size.
        If mRes = 1 Then
            claResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        mKio = 0 'Datos de la impresión
    End Sub

    ''' <summary>
    ''' Clears period, note number, client and account name first, so Leer_Cta later fills mCli from
    ''' the new row and Grabar_Cta keeps the account name blank.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click
        mPer = "01"
        mNot = "1"
        mCli = ""
        mNomCta = ""
        Leer_Emp()
        Asignar_CtaAutomatica()

        ' The ordering form opens after Asignar_CtaAutomatica returns, whichever branch it took,
        ' and this handler waits until that dialog is dismissed.
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdv As New frmPos_Ordenar_K
        frmPdv.ShowDialog()
        frmPdv.Dispose()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rereads the kiosk password with Leer_Prm after the exit dialog closes, so a change in PdvPrm
    ''' counts without a restart; on a match the station's PdvPos row gets status "0" and the
    ''' process ends, otherwise a not-authorized message is shown.
    ''' </summary>
    Private Sub lblFecha_Click(sender As System.Object, e As System.EventArgs) Handles lblFecha.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmSal As New frmPos_SalirKio
        frmSal.ShowDialog()
        frmSal.Dispose()
        Cursor.Current = Cursors.Default

        Leer_Prm()
        If mNip = mPswKio Then
            Inactivar_Pos()
            End
        Else
            mMsg1 = "NIP para salir erróneo"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub

    ''' <summary>
    ''' Loads the company row for mEmp into globals by column ordinal, so PdvEmp's column order must
    ''' match these indexes. Each field falls back to its own default when its read fails, so one
    ''' bad column does not stop the rest; with no row the defaults stay and bolExiste remains
    ''' False, and connection or query errors are swallowed.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            mNomEmpL = ""
            mNomEmpC = ""
            mAut = "0"
            mPswEmp = ""
            mUltCta = 0
            bolExiste = False

            '-- Abrir conexión a la base de datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            '-- Leer los datos del sistema de la base
            strPdv = "SELECT * FROM PdvEmp" _
                   & " WHERE PdvEmp_Cve = " & PreparaStr(mEmp)
            '-- Crear command
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            '-- Crear adaptador 
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            '-- Crear el datareader 
            darPdv = cmdPdv.ExecuteReader
            '-- Leer un registro 
            If darPdv.HasRows AndAlso darPdv.Read Then 'Solo uno
                Try : mNomEmpL = darPdv.GetString(1).Trim : Catch ex As Exception : mNomEmpL = "" : End Try
                Try : mNomEmpC = darPdv.GetString(2).Trim : Catch ex As Exception : mNomEmpC = "" : End Try
                'Producto
                Try : mStaEmp = darPdv.GetString(3).Trim : Catch ex As Exception : mStaEmp = "0" : End Try
                Try : mAut = darPdv.GetString(4).Trim : Catch ex As Exception : mAut = "" : End Try
                ' A missing vector becomes 100 "0" characters, so every Mid test on it reads as
                ' off.
                Try : mVecEmp = darPdv.GetString(5).Trim : Catch ex As Exception : mVecEmp = StrDup(100, "0") : End Try
                ' Copies one flag from the station vector into the company vector in memory only;
                ' nothing is written back to PdvEmp.
                If Mid(mVecPos, 83, 1) = "1" Then Mid(mVecEmp, 65, 1) = "1" 'No afecta a PdvEmp 83 faltante
                ' In this single-line If both assignments after Then are conditional, so positions
                ' 17 and 37 of mVecPos are cleared only when position 67 of mVecEmp is "1".
                If Mid(mVecEmp, 67, 1) = "1" Then Mid(mVecPos, 17, 1) = "0" : Mid(mVecPos, 37, 1) = "0" 'Uso directo

                Try : mPswEmp = darPdv.GetString(6).Trim : Catch ex As Exception : mPswEmp = "" : End Try
                Try : mUltCta = darPdv.GetInt32(7) : Catch ex As Exception : mUltCta = 0 : End Try
                Try : mTur = darPdv.GetString(8).Trim : Catch ex As Exception : mTur = "0" : End Try
                Try : mMailEmp = darPdv.GetString(9).Trim : Catch ex As Exception : mMailEmp = "" : End Try
                Try : mMaxEfe = darPdv.GetDecimal(10) : Catch ex As Exception : mMaxEfe = 0 : End Try
                Try : mEfeCaj = darPdv.GetDecimal(11) : Catch ex As Exception : mEfeCaj = 0 : End Try
                Try : mVecEmpPos = darPdv.GetString(12).Trim : Catch ex As Exception : mVecEmpPos = StrDup(100, "0") : End Try
                Try : mintMaxCta = darPdv.GetInt32(13) : Catch ex As Exception : mintMaxCta = 0 : End Try

                bolExiste = True

            End If
        Catch ex As Exception
        Finally
            ' Runs whether or not the read succeeded; the reader is closed before the connection
            ' it uses.
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Character 2 of mVecEmp picks the mode: "0" shows a not-authorized message, "1" creates an
    ''' account, and any other value does nothing.
    ''' </summary>
    Private Sub Asignar_CtaAutomatica()
        Select Case Mid(mVecEmp, 2, 1)
            Case "0"                            'No autorizado
                mMsg1 = "Opción no autorizada"
                mMsg1Aut = "NO  AUTORIZADO"
                mintMsgAut = 0
                Exhibir_Mensaje()
            Case "1"                            'asignar número de cuenta automático
                intKont = 0 'contador para buscar nombre de cliente no repetido
' Retry point: each pass asks for a new folio, so a number already held by an open account on
' another station is skipped. intKont rises before the test below, so the loop gives up and closes
' the form after the 51st folio taken.
ValidaCtaAuto:
                '-- Obtener el folio
                strFol = "EXEC dbo.sp_FolioCta"
                ' Genera_Folio swallows errors and leaves intFolio at -1 after a failure, so no
                ' account is created then.
                Genera_Folio()
                If intFolio < 0 Then
                    Beep()
                    Me.Close()
                    Exit Sub
                End If
                intKont += 1
                Try
                    ' Position 28 of mVecPos set to "1" keeps the folio unpadded, so 42 stays
                    ' "42".
                    If Mid(mVecPos, 28, 1) = "1" Then
                        mCta = intFolio.ToString.Trim
                    Else
                        ' Pads the folio to six digits, so 42 becomes "000042". A folio longer
                        ' than six digits keeps its last six, as PdvCta_Cta holds six.
                        mCta = Strings.Right(intFolio.ToString.Trim.PadLeft(6, "0"c), 6)
                    End If
                Catch ex As Exception
                    ' A formatting failure leaves mCta blank, which PreparaStr turns into NULL in
                    ' the queries below.
                    mCta = ""
                End Try
                '-- Validar que no exista la cuenta que se creará
                strCta = "SELECT * FROM PdvCta" _
                       & " WHERE PdvCta_Cta = " & PreparaStr(mCta) _
                       & " AND PdvCta_StaAbi = " & PreparaStr("0")
                ' Looks for an account with this number whose PdvCta_StaAbi is "0"; a hit sets
                ' bolExisteCta and sends the loop back for another folio.
                Leer_Cta()

                Select Case bolExisteCta
                    Case False
                        ' The new account is tagged with the current company key.
                        mAbr = mEmp
                        Grabar_Cta()
                        ' Reads the inserted row back by company, number and status "1" so
                        ' Leer_Cta fills mPtr, mCli and the other account globals from the saved
                        ' row.
                        strCta = "SELECT * FROM PdvCta" _
                       & " WHERE PdvCta_Abr = " & PreparaStr(mAbr) _
                       & " AND PdvCta_Cta = " & PreparaStr(mCta) _
                       & " AND PdvCta_Sta= " & PreparaStr("1")
                        Leer_Cta()
                        Me.Close()      'ya no se muestra tabulador
                    Case True           'Cuenta abriéndose por otro punto de venta
                        If intKont > 50 Then
                            Beep()
                            Me.Close()
                        Else
                            GoTo ValidaCtaAuto
                        End If
                    Case Else

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Runs the query already in strCta and copies the first row into account globals by column
    ''' ordinal. mPosCta starts as this station's mPos and bolExisteCta as False, so with no row
    ''' those values stay, and the other globals keep whatever they held before.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            strCve = ""
            bolExisteCta = False
            mPosCta = mPos
            '-- Abrir conexión a la base de datos
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()

            '-- Crear command
            cmdCta = New SqlCommand(strCta, cnnBDCta)
            '-- Crear adaptador 
            dapCta.SelectCommand = New SqlCommand(strCta, cnnBDCta)
            '-- Crear el datareader 
            darCta = cmdCta.ExecuteReader

            '-- Leer un registro 
            If darCta.HasRows AndAlso darCta.Read Then 'Solo uno
                Try : mPtr = darCta.GetInt32(0) : Catch ex As Exception : mPtr = -1 : End Try
                Try : mPosCta = darCta.GetString(3).Trim : Catch ex As Exception : mPosCta = "" : End Try
                Try : mPer = darCta.GetInt32(5) : Catch ex As Exception : mPer = "" : End Try
                Try : mNot = darCta.GetInt32(6) : Catch ex As Exception : mNot = "" : End Try
                Try : mAbr = darCta.GetString(7).Trim : Catch ex As Exception : mAbr = "" : End Try
                ' Looks up the company name for mAbr on the other connection while darCta stays
                ' open; key "02" with name "Centro" gives mAbrNom "02  Centro".
                Leer_mAbr()
                mAbrNom = mAbr & "  " & mAbrNom
                ' The client from the row is used only when the caller has not already set one.
                If mCli = "" Then
                    Try : mCli = darCta.GetString(9).Trim : Catch ex As Exception : mCli = "" : End Try
                End If

                '-- Campos de selección
                Try : strStaAct = darCta.GetString(18).Trim : Catch ex As Exception : strStaAct = "0" : End Try
                Try : mNomCta = darCta.GetString(20).Trim : Catch ex As Exception : mNomCta = "" : End Try
                Try : mImpNot = darCta.GetInt32(21) : Catch ex As Exception : mImpNot = 0 : End Try
                Try : strStaAbi = darCta.GetString(23).Trim : Catch ex As Exception : strStaAbi = "0" : End Try

                '-- Agregado para facturación
                Try : mTip = darCta.GetInt32(36) : Catch ex As Exception : mTip = 1 : End Try
                ' A type of 0 is treated as 1, so Asignar_mNomTip reads row 0 rather than row -1.
                If mTip = 0 Then mTip = 1
                Asignar_mNomTip()
                Try : mNumNota = darCta.GetString(39) : Catch ex As Exception : mNumNota = "1" : End Try
                Try : mWeb = darCta.GetInt32(44) : Catch ex As Exception : mWeb = 0 : End Try
                ' mWebOri keeps the value as read, separate from mWeb.
                mWebOri = mWeb

                bolExisteCta = True

            End If
        Catch ex As Exception
        Finally
            cmdCta.Dispose()
            dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds an INSERT with no column list, so the values must follow PdvCta's column order
    ''' exactly; strHor holds hour and minutes, such as "09:05", and strFechaG the full timestamp,
    ''' written twice. With Option Strict Off, integer arguments to PreparaStr become text, so 1 is
    ''' written as '1', while an empty string becomes NULL.
    ''' </summary>
    Private Sub Grabar_Cta()

        strHor = Now.ToString("HH:mm")
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        intDia = Now.Day
        mNumNota = "1"

        ' With a client set, position 27 of mVecPos picks the client's name over the client key as
        ' the account name; with no client, mNomCta is kept as it is.
        If mCli <> "" Then
            If Mid(mVecPos, 27, 1) = "1" Then
                mNomCta = mNomCli
            Else
                mNomCta = mCli
            End If
        End If

        strCta = "INSERT INTO PdvCta VALUES (" & PreparaStr(strHor) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mPos) & "," & PreparaStr(mCta) & "," & PreparaStr(1) & "," & PreparaStr(1) & "," & PreparaStr(mAbr) & "," & PreparaStr(mAut) & "," & PreparaStr(mCli) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(mLoc) & "," & PreparaStr("") & "," & PreparaStr("1") & "," & PreparaStr(0) & "," & PreparaStr(mNomCta) & "," & PreparaStr(0) & "," & PreparaStr(mTel) & "," & PreparaStr("0") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(intDia) & "," & PreparaStr(mTip) & "," & PreparaStr(1) & "," & PreparaStr("0") & "," & PreparaStr("1") & "," & PreparaStr("0") & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(strFechaG) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr("0") & "," & PreparaStr(0) & "," & PreparaStr(0) & ")"
        dapCta.InsertCommand = New SqlCommand(strCta, cnnBDCta)
        ' Actualiza_datos3 executes whatever is in strDatos, so it is set just before the call.
        strDatos = strCta
        Actualiza_datos3()

    End Sub

    ''' <summary>
    ''' Executes strDatos on the account connection; on failure it logs the statement held in
    ''' strCta, which equals strDatos when called from Grabar_Cta, and the caller gets no error.
    ''' </summary>
    Private Sub Actualiza_datos3()
        Try
            '-- Abrir conexión a la base de datos
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            strMsgLog = "Grabar_Cta :" & strCta
            Grabar_ErrLog()

        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the PdvEmp name for the key in mAbr, leaving mAbrNom empty when there is no row or an
    ''' error occurs. It shares cmdPdv and darPdv with Leer_Emp and Leer_Prm, so it must not run
    ''' while one of those holds its reader open.
    ''' </summary>
    Private Sub Leer_mAbr()
        Try
            mAbrNom = ""
            bolExiste = False

            '-- Abrir conexión a la base de datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            '-- Leer los datos del sistema de la base
            strPdv = "SELECT * FROM PdvEmp" _
                   & " WHERE PdvEmp_Cve = " & PreparaStr(mAbr)

            '-- Crear command
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            '-- Crear adaptador 
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            '-- Crear el datareader 
            darPdv = cmdPdv.ExecuteReader

            '-- Leer un registro 
            If darPdv.HasRows AndAlso darPdv.Read Then 'Solo uno
                Try : mAbrNom = darPdv.GetString(1).Trim : Catch ex As Exception : mAbrNom = "" : End Try
                bolExiste = True
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the statement the caller put in strFol and takes the first column of the first row as
    ''' the folio through an implicit conversion to Integer.
    ''' </summary>
    Private Sub Genera_Folio()
        Try
            intFolio = -1
            ' Abrir conexión a la base de datos
            cnnBDFol.ConnectionString = modstrcnnBDPdv
            cnnBDFol.Open()

            ' Crear command
            cmdFol = New SqlCommand(strFol, cnnBDFol)
            ' Ejecutar Sp y obtener el folio
            intFolio = cmdFol.ExecuteScalar()
        Catch ex As Exception
        Finally
            ' Cerrar conexión con la base de datos
            cmdFol.Dispose()
            cnnBDFol.Close()
            cnnBDFol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' mdavTpo is indexed from zero, so type 1 reads row 0; an index out of range or a missing
    ''' description leaves mNomTip empty.
    ''' </summary>
    Private Sub Asignar_mNomTip()
        Try
            mNomTip = mdavTpo(mTip - 1).Item("aDes").Trim
        Catch ex As Exception
            mNomTip = "" 'Solo para la actualización
        End Try
    End Sub

    ''' <summary>
    ''' Marks this station inactive by setting PdvPos_Sta to "0" for mPos, then runs the statement
    ''' through Actualiza_datos.
    ''' </summary>
    Private Sub Inactivar_Pos()
        strPdv = "UPDATE PdvPos SET PdvPos_Sta = " & PreparaStr("0") _
               & " WHERE PdvPos_Cve = " & PreparaStr(mPos)

        dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)

        strDatos = strPdv
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Works like Actualiza_datos3 but on cnnBDPdv, and errors are dropped without a log entry.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            '-- Abrir conexión a la base de datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the kiosk password from column 90 of the PdvPrm row with key "0001"; an unreadable
    ''' column sets a built-in default, while a missing row leaves mPswKio unchanged.
    ''' </summary>
    Private Sub Leer_Prm()
        Try
            bolExiste = False

            '-- Abrir conexión a la base de datos
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            '-- Leer los datos del sistema de la base
            strPdv = "SELECT * FROM PdvPrm" _
                   & " WHERE PdvPrm_Cve = " & PreparaStr("0001")

            '-- Crear command
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            '-- Crear adaptador 
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            '-- Crear el datareader 
            darPdv = cmdPdv.ExecuteReader

            '-- Leer un registro 
            If darPdv.HasRows AndAlso darPdv.Read Then 'Solo uno
                Try : mPswKio = darPdv.GetString(90).Trim : Catch ex As Exception : mPswKio = "1234" : End Try
                bolExiste = True
            End If
        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the message form modally, with tmrHora stopped while it is open and restarted after;
    ''' callers set mMsg1, mMsg1Aut and mintMsgAut first.
    ''' </summary>
    Private Sub Exhibir_Mensaje()

        Cursor.Current = Cursors.WaitCursor
        tmrHora.Enabled = False
        Dim frmMsg As New frmPos_Mensaje
        frmMsg.ShowDialog()
        frmMsg.Dispose()
        tmrHora.Enabled = True
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Appends one line to this station's log file on the current drive, named Bitacora_Pos plus
    ''' mPos plus .log; the timestamp is upper-cased, so the month abbreviation reads in capitals,
    ''' and a failure to open or write is ignored.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim Archivo As System.IO.StreamWriter = Nothing
        Try
            Archivo = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_Pos" & mPos & ".log", True)
            Archivo.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog)
            Archivo.Close()

        Catch ex As Exception
            If Archivo IsNot Nothing Then Archivo.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal: blank or whitespace-only text becomes NULL, otherwise
    ''' single quotes are doubled and the trimmed text is quoted, so " a'b " becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function


    ''' <summary>
    ''' Same exit check as lblFecha_Click, so either label starts it.
    ''' </summary>
    Private Sub lblVersion_Click(sender As System.Object, e As System.EventArgs) Handles lblVersion.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmSal As New frmPos_SalirKio
        frmSal.ShowDialog()
        frmSal.Dispose()
        Cursor.Current = Cursors.Default

        Leer_Prm()
        If mNip = mPswKio Then
            Inactivar_Pos()
            End
        Else
            mMsg1 = "NIP para salir erróneo"
            mMsg1Aut = "NO  AUTORIZADO"
            mintMsgAut = 0
            Exhibir_Mensaje()
        End If
    End Sub

    ''' <summary>
    ''' Stores the primary monitor's height and width in mAlto and mAncho.
    ''' </summary>
    Private Sub Definir_ResolucionPantalla()
        sizPantalla = System.Windows.Forms.SystemInformation.PrimaryMonitorSize
        mAlto = sizPantalla.Height
        mAncho = sizPantalla.Width

    End Sub
End Class
