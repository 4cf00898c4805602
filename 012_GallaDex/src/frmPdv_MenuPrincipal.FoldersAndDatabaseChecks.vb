' Prepares the point-of-sale main menu's working environment: it builds a folder tree on the
' current drive, tests which optional databases can be reached, reads payments, recomputes
' rotation percentages and rewrites point-of-sale flag strings. The methods take no parameters and
' return nothing. They communicate through fields shared across the partial form, such as strPath,
' strDatos, intI, the connection, adapter and data set objects, and the mCnxBd* flags, so each
' call leaves its result in those fields, in on-screen labels or in the database. Folder creation
' discards every error, Leer_ColorPA also ignores its errors, and the other readers show the error
' text in a message box.
Option Explicit On

Imports System.Data.SqlClient.SqlException
Imports System.IO
Imports Microsoft.Win32.TaskScheduler

Partial Public Class frmPdv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'Variables de Bases de Datos.

    'Variables de cadena SQL de los botones.
    'Suministro.

    'Pdv.

    'Pag.

    'Cta.

    'Pos. 

    'Cdx. 

    'Dat. 

    'Carpetas.

    'Variable de fecha.

    'Variable de mensaje.

    'Variable de email.

    'Indice de foreach. 

    'Variable de row.

    'Variable de empresa.

    'Variables Comunes.

    'Se crean las carpetas de manera individual para el dominio de la empresa.
    Private Sub Verifica_CarpetasPdv()

        ' Mid(CurDir(), 1, 2) keeps the drive letter and colon of the process's current directory,
        ' so "C:\Apps\Pdv" yields "C:". Every folder is therefore rooted on that drive, which may
        ' differ from the drive holding the executable.
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs"
        ' Each block follows the same pattern: check, then create. Directory.CreateDirectory also
        ' does nothing if the folder already exists. Any failure, such as denied access or a
        ' read-only drive, is swallowed, so startup continues and the folder is simply left
        ' missing.
        If Not Directory.Exists(strPath) Then
            'Se crea la carpeta raiz del dominio de la empresa.
            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try
        End If

        'Pdv.
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Pdf.
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Pdf\Notas 
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\Notas"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        ' The subfolder is named with the current four-digit year. It is only created when this
        ' method runs, so a session that crosses into a new year gets the new folder on the next
        ' call.
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\Notas\" & Now.Year.ToString
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Pdf\Reps 
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\Reps"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Pdf\BdPdv
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\BdPdv"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Pdf\Recetas.
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Pdf\Recetas"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Archivos.
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Archivos"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Botones\Importacion
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Importacion"
        ' No earlier step creates Pdv\Botones. CreateDirectory builds every missing folder along
        ' the path, so this one call makes both levels. The same applies to Imagenes and Bitacoras
        ' below.
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Instalador  
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Instalador"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\BD
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\BD"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Fonts"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Sonidos"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        ' This folder sits at the drive root, beside SierraDocs rather than inside it.
        strPath = Mid(CurDir(), 1, 2) & "\Pos"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        'Pdv\Imagenes\Banner
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Banner"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try
        End If

        'Pdv\Imagenes\Kiosco
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Kiosco"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try
        End If

        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\BotonesBase"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv"
        If Not Directory.Exists(strPath) Then

            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Ensures a per-year backup folder under SierraBDBak\Pdv. CreateDirectory creates the
    ''' SierraBDBak and Pdv levels too if they are absent, and errors are discarded just as in
    ''' Verifica_CarpetasPdv.
    ''' </summary>
    Private Sub Verificar_CarpBakAno()

        'Verifica Carpetas
        strPath = Mid(CurDir(), 1, 2) & "\SierraBDBak\Pdv\" & Today.Year.ToString
        If Not Directory.Exists(strPath) Then
            Try
                Directory.CreateDirectory(strPath)
            Catch err As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Queues a mail record by inserting one row into PdvEnv. The timestamp uses the pattern
    ''' "yyyyMMdd HH:mm:ss": an eight-digit date, a space, then 24-hour time, which sorts correctly
    ''' as text.
    ''' </summary>
    Private Sub Grabar_Mail()

        'Junta las partes de la fecha.
        strFechag = Format(Now, "yyyyMMdd HH:mm:ss").ToString

        ' The INSERT names no columns, so the seven values must match the PdvEnv column order:
        ' timestamp, the literal "0", company number, company name, email, report and message.
        ' Each value goes through PreparaStr before being joined into the SQL text.
        strDatos = "INSERT INTO PdvEnv VALUES (" & _
               PreparaStr(strFechag) & "," & _
               PreparaStr("0") & "," & _
               PreparaStr(strNumEmp) & "," & _
               PreparaStr(strNomEmp) & "," & _
               PreparaStr(strEmail1) & "," & _
               PreparaStr(strRepEnv) & "," & _
               PreparaStr(strMensaje) & ")"
        ' Both the adapter's insert command and strDatos hold this SQL before Actualiza_datos2 is
        ' called. The command is bound to cnnBDPdv.
        dapDatos.InsertCommand = New SqlClient.SqlCommand(strDatos, cnnBDPdv)
        Actualiza_datos2()

    End Sub

    'Actualiza las PorcRot.
    Private Sub Cargar_PorcRot()

        ' Open is outside any Try, so a connection failure propagates to the caller rather than
        ' being shown here.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        ' SUM returns NULL when vwRotMes has no rows. CDec then throws on the DBNull, and the
        ' Catch turns that into a total of 0, which the loop below treats as "no rotation".
        strSum = "SELECT SUM(aCan) FROM vwRotMes"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            decTotCan = CDec(cmdSum.ExecuteScalar)
        Catch err As Exception
            decTotCan = 0
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' The loop counts rows through davCdx but indexes the tabCdx table by position. Row i of
        ' the table is assumed to be the row the view shows at i.
        For intI = 0 To davCdx.Count - 1

            Try
                ' Errors on a single row are reported and the loop moves on, so one bad row does
                ' not stop the rest from being recalculated.
                dr1 = dasCdx.Tables("tabCdx").Rows(intI)

                Try
                    Try
                        ' A null or non-numeric aCan counts as 0, which gives that row a 0
                        ' percentage.
                        decTot = CDec(dr1.Item("aCan"))
                    Catch err As Exception
                        decTot = 0
                    End Try

                    ' aPor is the row's share of the overall total. For example, aCan 25 against a
                    ' total of 200 gives (25 / 200) * 100 = 12.5. The zero check avoids the
                    ' DivideByZeroException that Decimal division raises. Results change only the
                    ' in-memory data set; nothing is written back here.
                    If decTotCan <> 0 Then
                        dr1.Item("aPor") = (decTot / decTotCan) * 100
                    Else
                        dr1.Item("aPor") = 0
                    End If


                Catch err As Exception
                    MessageBox.Show(err.Message.ToString)
                End Try

            Catch err As Exception
                MessageBox.Show(err.Message.ToString)
            End Try

        Next

    End Sub

    'Lee las pagos y carga el dataset tabPag.
    Private Sub Leer_Pag()

        ' Reloads payments into tabPag using whatever SQL is currently in strPag, so callers must
        ' set strPag first. dasPag.Clear empties every table in the data set, not just tabPag, so
        ' stale rows cannot mix with the new ones.
        Try
            dasPag.Clear()

            cnnBDPag.ConnectionString = modstrcnnBDPdv
            cnnBDPag.Open()

            dapPag.SelectCommand = New SqlClient.SqlCommand(strPag, cnnBDPag)

            dapPag.Fill(dasPag, "tabPag")

            ' davPag is re-pointed at the refilled table's default view, so code that reads davPag
            ' sees the fresh rows.
            davPag = dasPag.Tables("tabPag").DefaultView

        Catch err As Exception
            MessageBox.Show(err.Message.ToString)
        Finally
            ' The Finally runs on success and on failure alike. It disposes the adapter and
            ' connection each call, and the next call sets the connection string again before
            ' opening.
            dapPag.Dispose()

            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' mVecPdv is a string of flags. A "1" at certain 1-based positions (24, 25, 26, 41, 42, 44,
    ''' 52, 53, 108, 124, 125 and 141) turns on the test for one database. A test counts as passed
    ''' when its PruebaConexion function returns an empty string. A pass shows "= 1" in black and
    ''' sets the matching mCnxBd field to 1. Anything else shows "= 0" in red and sets the field to
    ''' 0. Mid returns "" when the string is shorter than the position, so a short flag string
    ''' treats that database as off.
    ''' </summary>
    Private Sub Exhibe_ConexionBD()

        If Mid(mVecPdv, 24, 1) = "1" Then
            If PruebaConexion_BDCer("", "", "") = "" Then
                lblBDCer.Text = "BDCer = 1"
                lblBDCer.ForeColor = Color.Black
                mCnxBdCer = 1
            Else
                lblBDCer.Text = "BDCer = 0"
                lblBDCer.ForeColor = Color.Red
                mCnxBdCer = 0
            End If
        Else
            lblBDCer.Text = "BDCer = 0"
            lblBDCer.ForeColor = Color.Red
            mCnxBdCer = 0
        End If

        If Mid(mVecPdv, 25, 1) = "1" Then
            If PruebaConexion_BDVip("", "", "") = "" Then
                lblBDVip.Text = "BDVip = 1"
                lblBDVip.ForeColor = Color.Black
                mCnxBdVip = 1
            Else
                lblBDVip.Text = "BDVip = 0"
                lblBDVip.ForeColor = Color.Red
                mCnxBdVip = 0
            End If
        Else
            lblBDVip.Text = "BDVip = 0"
            lblBDVip.ForeColor = Color.Red
            mCnxBdVip = 0
        End If

        If Mid(mVecPdv, 26, 1) = "1" Then
            If PruebaConexion_BDRfc("", "", "") = "" Then
                lblBDRfc.Text = "BDRfc = 1"
                lblBDRfc.ForeColor = Color.Black
                mCnxBdRfc = 1
            Else
                lblBDRfc.Text = "BDRfc = 0"
                lblBDRfc.ForeColor = Color.Red
                mCnxBdRfc = 0
            End If
        Else
            lblBDRfc.Text = "BDRfc = 0"
            lblBDRfc.ForeColor = Color.Red
            mCnxBdRfc = 0
        End If

        If Mid(mVecPdv, 41, 1) = "1" Then
            If PruebaConexion_BDOpe("", "", "") = "" Then
                lblBDOpe.Text = "BDOpe = 1"
                lblBDOpe.ForeColor = Color.Black
                mCnxBdOpe = 1
            Else
                lblBDOpe.Text = "BDOpe = 0"
                lblBDOpe.ForeColor = Color.Red
                mCnxBdOpe = 0
            End If
        Else
            lblBDOpe.Text = "BDOpe = 0"
            lblBDOpe.ForeColor = Color.Red
            mCnxBdOpe = 0
        End If

        If Mid(mVecPdv, 42, 1) = "1" Then
            If PruebaConexion_BDNom("", "", "") = "" Then
                lblBdNom.Text = "BDNom = 1"
                lblBdNom.ForeColor = Color.Black
                mCnxBdNom = 1
            Else
                lblBdNom.Text = "BDNom = 0"
                lblBdNom.ForeColor = Color.Red
                mCnxBdNom = 0
            End If
        Else
            lblBdNom.Text = "BDNom = 0"
            lblBdNom.ForeColor = Color.Red
            mCnxBdNom = 0
        End If

        If Mid(mVecPdv, 44, 1) = "1" Then
            If PruebaConexion_BDCxc("", "", "") = "" Then
                lblBdCxc.Text = "BDCxc = 1"
                lblBdCxc.ForeColor = Color.Black
                mCnxBdCxc = 1
            Else
                lblBdCxc.Text = "BDCxc = 0"
                lblBdCxc.ForeColor = Color.Red
                mCnxBdCxc = 0
            End If
        Else
            lblBdCxc.Text = "BDCxc = 0"
            lblBdCxc.ForeColor = Color.Red
            mCnxBdCxc = 0
        End If

        If Mid(mVecPdv, 52, 1) = "1" Then
            If PruebaConexion_BDAnv("", "", "") = "" Then
                lblBdAnv.Text = "BDAnv = 1"
                lblBdAnv.ForeColor = Color.Black
                mCnxBdAnv = 1
            Else
                lblBdAnv.Text = "BDAnv = 0"
                lblBdAnv.ForeColor = Color.Red
                mCnxBdAnv = 0
            End If
        Else
            lblBdAnv.Text = "BDAnv = 0"
            lblBdAnv.ForeColor = Color.Red
            mCnxBdAnv = 0
        End If

        If Mid(mVecPdv, 53, 1) = "1" Then
            If PruebaConexion_BDAvt("", "", "") = "" Then
                lblBDAvt.Text = "BDAvt = 1"
                lblBDAvt.ForeColor = Color.Black
                mCnxBdAvt = 1
            Else
                lblBDAvt.Text = "BDAvt = 0"
                lblBDAvt.ForeColor = Color.Red
                mCnxBdAvt = 0
            End If
        Else
            lblBDAvt.Text = "BDAvt = 0"
            lblBDAvt.ForeColor = Color.Red
            mCnxBdAvt = 0
        End If

        If Mid(mVecPdv, 108, 1) = "1" Then
            If PruebaConexion_BDWeb("", "", "") = "" Then
                lblBdWeb.Text = "BDWeb = 1"
                lblBdWeb.ForeColor = Color.Black
                mCnxBdWeb = 1
            Else
                lblBdWeb.Text = "BDWeb = 0"
                lblBdWeb.ForeColor = Color.Red
                mCnxBdWeb = 0
            End If
        Else
            lblBdWeb.Text = "BDWeb = 0"
            lblBdWeb.ForeColor = Color.Red
            mCnxBdWeb = 0
        End If

        If Mid(mVecPdv, 124, 1) = "1" Then
            If PruebaConexion_BDCxp("", "", "") = "" Then
                lblBdCxp.Text = "BDCxp = 1"
                lblBdCxp.ForeColor = Color.Black
                mCnxBdCxp = 1
            Else
                lblBdCxp.Text = "BDCxp = 0"
                lblBdCxp.ForeColor = Color.Red
                mCnxBdCxp = 0
            End If
        Else
            lblBdCxp.Text = "BDCxp = 0"
            lblBdCxp.ForeColor = Color.Red
            mCnxBdCxp = 0
        End If

        If Mid(mVecPdv, 125, 1) = "1" Then
            If PruebaConexion_BDCnt("", "", "") = "" Then
                lblBdCnt.Text = "BDCnt = 1"
                lblBdCnt.ForeColor = Color.Black
                mCnxBdCnt = 1
            Else
                lblBdCnt.Text = "BDCnt = 0"
                lblBdCnt.ForeColor = Color.Red
                mCnxBdCnt = 0
            End If
        Else
            lblBdCnt.Text = "BDCnt = 0"
            lblBdCnt.ForeColor = Color.Red
            mCnxBdCnt = 0
        End If

        ' This database only sets mCnxBdPdvC; no label is updated for it.
        If Mid(mVecPdv, 141, 1) = "1" Then
            If PruebaConexion_BDPdvC("", "", "") = "" Then
                mCnxBdPdvC = 1
            Else
                mCnxBdPdvC = 0
            End If
        Else
            mCnxBdPdvC = 0
        End If

    End Sub

    Private Sub Verifica_Version()
        ' The database upgrade runs through 010 (dllActualizaBDPdv): "False" when it went through.
        ActualizaBDPdv = New dllActualizaBDPdv.claActBDPdv
        ' The returned text is left in strErr; this method does not inspect it, so any reaction to
        ' the result belongs to the caller.
        strErr = ActualizaBDPdv.AutVerPdv(modstrcnnBDPdv)
    End Sub

    ''' <summary>
    ''' Runs the query in strPdv and sets bolExiste to True only when at least one row can be read.
    ''' No column values are copied out here, and the reader is closed in the Finally. Any error,
    ''' including a failed Open, is swallowed and leaves bolExiste at False.
    ''' </summary>
    Private Sub Leer_ColorPA()

        Try

            bolExiste = False

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)

            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then
                If darPdv.Read Then
                    bolExiste = True
                End If
            End If

        Catch err As Exception

        Finally
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()

            If Not darPdv Is Nothing Then darPdv.Close()

            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Copies each Pos record's aVec flag string into PdvPos_Vec, matching on the Pos key. davPos
    ''' must be filled first, which the call to Cargar_Pos does.
    ''' </summary>
    Private Sub Actualizar_PdvPos()
        'Actualiza las clientes de PdvPos.

        'Obtiene los datos de las Pos.
        Cargar_Pos()

        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()

        For intI = 0 To davPos.Count - 1

            Try
                strPos = CStr(davPos.Item(intI).Item("aCve"))
            Catch err As Exception
                strPos = ""
            End Try

            Try
                ' A DBNull in aVec makes the late-bound TrimEnd call throw. The Catch turns that
                ' into an empty string, which the padding step then expands to 200 zeros.
                strVec = CStr(davPos.Item(intI).Item("aVec").TrimEnd)
            Catch err As Exception
                strVec = ""
            End Try
            ' The padding brings the string to exactly 200 characters. For example, 150 characters
            ' get 50 "0"s appended. A value longer than 200 makes the count negative, StrDup
            ' throws, and that error is not caught in this method.
            strVec = strVec & StrDup(200 - Len(strVec), "0")

            ' Rows whose key is missing or unreadable are skipped, so no UPDATE ever runs with an
            ' empty WHERE value.
            If strPos <> "" Then
                strCta = "UPDATE PdvPos SET PdvPos_Vec = " & PreparaStr(strVec) & " " & _
                              "WHERE PdvPos_Cve = " & PreparaStr(strPos)
                ' As in Grabar_Mail, strDatos carries the same SQL text to Actualiza_datos2,
                ' alongside the adapter's update command.
                dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
                strDatos = strCta
                Actualiza_datos2()
            End If

        Next

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

    End Sub

End Class
