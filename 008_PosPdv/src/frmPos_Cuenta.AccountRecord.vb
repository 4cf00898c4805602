' Loads, creates and updates the account records (PdvCta) behind the cashier screen, keeping their
' fields in shared module variables. Proceso_CtaSiExiste copies the selected grid row into those
' variables and writes the phone-screen outcome (mTel, mbolCanTel, mModCre) back to the account
' through Actualizar_Cuenta. Leer_Cta reads the row returned by the query in strCta by column
' position. Grabar_Cta builds an INSERT whose value order lines up with those positions.
' Statements travel through the shared strCta and strDatos, so each must be set before its runner
' is called. The runners open and dispose cnnBDCta on every call, and their failures go to
' Grabar_ErrLog's terminal log.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO.Ports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the account at grid row mPtrUltCtaSel. Each cell has its own Try, so a missing column
    ''' or a Nothing value gives a default instead of stopping the load: mPtr -1, person and note
    ''' "1", texts "", mTip 1, mNomTip "Comedor", numbers 0.
    ''' </summary>
    Private Sub Proceso_CtaSiExiste()
        Try
            mPtr = grdCdx.Rows(mPtrUltCtaSel).Cells("Con").Value
        Catch ex As Exception
            mPtr = -1
        End Try
        '
        Try
            mPer = grdCdx.Rows(mPtrUltCtaSel).Cells("Per").Value
        Catch ex As Exception
            mPer = "1"
        End Try
        '
        Try
            mNot = grdCdx.Rows(mPtrUltCtaSel).Cells("Nota").Value
        Catch ex As Exception
            mNot = "1"
        End Try
        '
        Try
            mCta = grdCdx.Rows(mPtrUltCtaSel).Cells("Cta").Value.Trim
        Catch ex As Exception
            mCta = ""
        End Try
        '
        Try
            mAbr = grdCdx.Rows(mPtrUltCtaSel).Cells("Abr").Value.Trim
        Catch ex As Exception
            mAbr = ""
        End Try
        '
        Try
            mPosCta = grdCdx.Rows(mPtrUltCtaSel).Cells("Pos").Value.Trim
        Catch ex As Exception
            mPosCta = ""
        End Try
        '
        If mModCre = 0 Then
            Try
                mCli = grdCdx.Rows(mPtrUltCtaSel).Cells("Cli").Value.Trim
            Catch ex As Exception
                mCli = ""
            End Try
        Else
            ' Restaurar los datos que se perdieron en el guardar
            strCta = "UPDATE PdvCta SET " +
                      "PdvCta_Cli = " + PreparaStr(mCli) +
                      " ,PdvCta_NomCta = " + PreparaStr(mNomCli) +
                      " WHERE PdvCta_Con = " + PreparaStr(mPtr)

            Actualizar_Cuenta()
        End If
        '
        If mTel > 0 Then
            strCta = "UPDATE PdvCta SET " +
                      "PdvCta_Cli = " + PreparaStr(mCli) +
                      " ,PdvCta_NomCta = " + PreparaStr(mNomCli) +
                      " ,PdvCta_TipVxt = " + PreparaStr(mTel) +
                      " WHERE PdvCta_Con = " + PreparaStr(mPtr)

            Actualizar_Cuenta()
        Else
            If mbolCanTel = True Then
                mCli = ""
                strCta = "UPDATE PdvCta SET " +
                          "PdvCta_Cli = " + PreparaStr(mCli) +
                          " ,PdvCta_NomCta = " + PreparaStr(mNomCli) +
                          " ,PdvCta_TipVxt = " + PreparaStr(1) +
                          " WHERE PdvCta_Con = " + PreparaStr(mPtr)
                Actualizar_Cuenta()
            Else
                Try
                    mTel = grdCdx.Rows(mPtrUltCtaSel).Cells("TipVta").Value
                Catch ex As Exception
                    mTel = 0
                End Try
            End If
        End If
        '
        Try
            mNomCta = grdCdx.Rows(mPtrUltCtaSel).Cells("NomCta").Value.Trim
        Catch ex As Exception
            mNomCta = ""
        End Try
        ' A cancelled phone sale also blanks the account name, overriding the grid value just
        ' read.
        If mbolCanTel = True Then
            mNomCta = ""
        End If
        '
        Try
            mImpNot = grdCdx.Rows(mPtrUltCtaSel).Cells("NumImp").Value
        Catch ex As Exception
            mImpNot = 0
        End Try
        '
        Try
            mAbrNom = grdCdx.Rows(mPtrUltCtaSel).Cells("NomL").Value.Trim
        Catch ex As Exception
            mAbrNom = ""
        End Try
        ' The abbreviation and the long name are joined by two spaces. For example, "M3" and
        ' "Mesa" give "M3  Mesa", and an empty name gives "M3  ".
        mAbrNom = mAbr + "  " + mAbrNom
        '
        Try
            mTip = grdCdx.Rows(mPtrUltCtaSel).Cells("Tip").Value
        Catch ex As Exception
            mTip = 1
        End Try
        Try
            mNomTip = grdCdx.Rows(mPtrUltCtaSel).Cells("DesTip").Value.Trim
        Catch ex As Exception
            mNomTip = "Comedor"
        End Try
        Try
            mPro = grdCdx.Rows(mPtrUltCtaSel).Cells("NumPro").Value.Trim
        Catch ex As Exception
            mPro = ""
        End Try
        Try
            mWeb = grdCdx.Rows(mPtrUltCtaSel).Cells("StaWeb").Value
        Catch ex As Exception
            mWeb = 0
        End Try
        ' mWebOri holds the web status as loaded, equal to mWeb at this point.
        mWebOri = mWeb
        '
        mNomProL = ""
        ' mNomProL is reset first so that an account without NumPro does not keep a previous
        ' account's value; Leer_Pro runs only when NumPro is present.
        If mPro <> "" Then Leer_Pro()
        '
        Verificar_tmrOrd()
        mPan = 0
        '
    End Sub

    ''' <summary>
    ''' Runs the SELECT the caller placed in strCta and reads only the first row, by ordinal: 0 key,
    ''' 3 position, 4 account, 5 person, 6 note, 7 abbreviation, 9 customer, 18 and 23 status flags,
    ''' 20 name, 21 print count, 36 sale type, 39 note number, 44 web status. bolExisteCta becomes
    ''' True only when a row is read, and mPosCta defaults to mPos.
    ''' </summary>
    Private Sub Leer_Cta()
        Try
            strCve = ""
            bolExisteCta = False
            mPosCta = mPos
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdCta = New SqlClient.SqlCommand(strCta, cnnBDCta)
            dapCta.SelectCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
            darCta = cmdCta.ExecuteReader
            If darCta.HasRows Then
                If darCta.Read Then
                    Try
                        mPtr = darCta.GetInt32(0)
                    Catch ex As Exception
                        mPtr = -1
                    End Try
                    '
                    Try
                        mPosCta = darCta.GetString(3).Trim
                    Catch ex As Exception
                        mPosCta = ""
                    End Try
                    '
                    Try
                        mCta = darCta.GetString(4).Trim
                    Catch ex As Exception
                        mCta = ""
                    End Try
                    '
                    Try
                        mPer = darCta.GetInt32(5)
                    Catch ex As Exception
                        mPer = ""
                    End Try
                    '
                    Try
                        mNot = darCta.GetInt32(6)
                    Catch ex As Exception
                        mNot = ""
                    End Try
                    '
                    Try
                        mAbr = darCta.GetString(7).Trim
                    Catch ex As Exception
                        mAbr = ""
                    End Try
                    Leer_mAbr()
                    mAbrNom = mAbr + "  " + mAbrNom
                    '
                    If mCli = "" Then
                        Try
                            mCli = darCta.GetString(9).Trim
                        Catch ex As Exception
                            mCli = ""
                        End Try
                    End If
                    '
                    Try
                        strStaAct = darCta.GetString(18).Trim
                    Catch ex As Exception
                        strStaAct = "0"
                    End Try
                    '
                    Try
                        mNomCta = darCta.GetString(20).Trim
                    Catch ex As Exception
                        mNomCta = ""
                    End Try
                    '
                    Try
                        mImpNot = darCta.GetInt32(21)
                    Catch ex As Exception
                        mImpNot = 0
                    End Try
                    '
                    Try
                        strStaAbi = darCta.GetString(23).Trim
                    Catch ex As Exception
                        strStaAbi = "0"
                    End Try
                    '
                    Try
                        mTip = darCta.GetInt32(36)
                    Catch ex As Exception
                        mTip = 1
                    End Try
                    ' A stored sale type 0 is treated as 1 before its name is looked up.
                    If mTip = 0 Then mTip = 1
                    '
                    Asignar_mNomTip()
                    '
                    Try
                        mNumNota = darCta.GetString(39)
                    Catch ex As Exception
                        mNumNota = "1"
                    End Try
                    '
                    Try
                        mWeb = darCta.GetInt32(44)
                    Catch ex As Exception
                        mWeb = 0
                    End Try
                    mWebOri = mWeb
                    bolExisteCta = True
                End If
            End If
        Catch ex As Exception
            strMsgLog = "Leer_Cta :" & ex.Message
            ' Any database failure is logged with its message and leaves bolExisteCta False.
            Grabar_ErrLog()
        Finally
            ' The command, adapter, reader and connection are released on every call, so the next
            ' caller can reopen cnnBDCta.
            If cmdCta IsNot Nothing Then cmdCta.Dispose()
            dapCta.Dispose()
            If darCta IsNot Nothing Then darCta.Close()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Creates the account with note number "1". When a customer is set, the account name is its
    ''' name or its key, depending on position 27 of mVecPos.
    ''' </summary>
    Private Sub Grabar_Cta()
        '--------------------------------------------
        ' Graba una nueva cuenta
        '--------------------------------------------
        strHor = Now.ToString("HH:mm")
        strFechaG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
        intDia = Now.Day
        mNumNota = "1"
        If mCli <> "" Then
            If Mid(mVecPos, 27, 1) = "1" Then   ' Si es solo etiquetas
                mNomCta = mNomCli
            Else
                mNomCta = mCli
            End If
        End If
        ' A sale type outside 1 to 9 becomes 1, and Leer_Tipo reloads its name, image and size.
        If mTip < 1 Or mTip > 9 Then
            mTip = 1
            Leer_Tipo()
        End If
        ' The VALUES list has no column list, so its order must match PdvCta. Leer_Cta's ordinals
        ' are one place further on because ordinal 0, the key read into mPtr, gets no value here.
        ' For example, mCta is the fourth value, and Leer_Cta reads it at ordinal 4.
        strCta = "INSERT INTO PdvCta VALUES (" + PreparaStr(strHor) _
                 + "," + PreparaStr(strFechaG) _
                 + "," + PreparaStr(mPos) _
                 + "," + PreparaStr(mCta) _
                 + "," + PreparaStr(1) _
                 + "," + PreparaStr(1) _
                 + "," + PreparaStr(mAbr) _
                 + "," + PreparaStr(mAut) _
                 + "," + PreparaStr(mCli) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr("") _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(mLoc) _
                 + "," + PreparaStr("") _
                 + "," + PreparaStr("1") _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(mNomCta) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(mTel) _
                 + "," + PreparaStr("0") _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr("") _
                 + "," + PreparaStr(intDia) _
                 + "," + PreparaStr(mTip) _
                 + "," + PreparaStr(1) _
                 + "," + PreparaStr("0") _
                 + "," + PreparaStr("1") _
                 + "," + PreparaStr("0") _
                 + "," + PreparaStr("") _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(strFechaG) _
                 + "," + PreparaStr("") _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr("") _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr("0") _
                 + "," + PreparaStr(0) _
                 + "," + PreparaStr(0) _
                 + ")"
        dapCta.InsertCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
        ' Actualiza_datos3 executes strDatos, so the INSERT text is copied there.
        strDatos = strCta
        Actualiza_datos3()
    End Sub

    ''' <summary>
    ''' Reads the PdvTpo row for mTip: the name from column 1, the image from column 3 into strImg,
    ''' and the size from column 4 into intTam (10 when unreadable). Errors are swallowed and leave
    ''' mNomTip "".
    ''' </summary>
    Private Sub Leer_Tipo()
        '----------------------------------------------------
        'Leer el nombre del tipo de venta 
        '----------------------------------------------------
        Try
            mNomTip = ""
            cnnBDTip.ConnectionString = modstrcnnBDPdv
            cnnBDTip.Open()
            strTip = "SELECT * FROM PdvTpo WHERE PdvTpo_Cve = " + PreparaStr(mTip)
            cmdTip = New SqlClient.SqlCommand(strTip, cnnBDTip)
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDTip)
            darTip = cmdTip.ExecuteReader
            If darTip.HasRows Then
                If darTip.Read Then
                    Try
                        mNomTip = darTip.GetString(1).Trim
                    Catch ex As Exception
                        mNomTip = ""
                    End Try
                    Try
                        strImg = darTip.GetString(3).Trim
                    Catch ex As Exception
                        strImg = ""
                    End Try
                    Try
                        intTam = darTip.GetInt32(4)
                    Catch ex As Exception
                        intTam = 10
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            If cmdTip IsNot Nothing Then cmdTip.Dispose()
            dapTip.Dispose()
            If darTip IsNot Nothing Then darTip.Close()
            cnnBDTip.Close()
            cnnBDTip.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever statement is in strDatos on a freshly opened cnnBDCta. A failure is logged
    ''' with its message and the statement text.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datos :" & ex.Message & " " & strDatos
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos like Actualiza_datos. Its log line carries strCta, which on Grabar_Cta's path
    ''' holds the same text.
    ''' </summary>
    Private Sub Actualiza_datos3()
        '--------------------------------------------
        ' Esta rutina ejecuta cualquier query
        '--------------------------------------------
        Try
            cnnBDCta.ConnectionString = modstrcnnBDPdv
            cnnBDCta.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCta)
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
    ''' Appends one line to Bitacora_Pos plus mPos plus ".log", in a fixed folder on the drive of
    ''' the current directory (its first two characters, such as "C:"). Each line starts with an
    ''' uppercased dd-MMM-yyyy timestamp. A failure to write is ignored.
    ''' </summary>
    Private Sub Grabar_ErrLog()
        Dim mLogEnt As System.IO.StreamWriter = Nothing
        Try
            Dim mDirOfTerm As String = CurDir()
            mLogEnt = My.Computer.FileSystem.OpenTextFileWriter(Mid(mDirOfTerm, 1, 2) + "\SybeDex\Bitacoras\Pdv\Bitacora_Pos" + mPos + ".log", True)
            mLogEnt.WriteLine(UCase(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ")) + strMsgLog)
            mLogEnt.Close()
        Catch ex As Exception
            If mLogEnt IsNot Nothing Then mLogEnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDSum, which the caller must already have open. Only the command is
    ''' disposed here, so the connection stays open for further statements.
    ''' </summary>
    Private Sub Actualiza_datos2()
        '--------------------------------------------
        ' Esta rutina ejecuta cualquier query
        '--------------------------------------------
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSum)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            strMsgLog = "Actualiza_datos2 :" & ex.Message & " " & strDatos
            Grabar_ErrLog()
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

End Class
