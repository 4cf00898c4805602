' Loads several catalog views for the current position mPos through modstrcnnBDPdv and copies each
' one into a module-level m-prefixed view. Each loader opens its own connection, fills through a
' shared adapter, swallows errors and disposes in Finally. The file also reads branch and location
' data, compares the installed executable's version with the server's and can start an updater. It
' counts open accounts, unrouted PLUs and today's reservations for the status labels, and styles
' the screen buttons from vwBas. Button styling needs Cargar_Botones to fill intB0 before
' Exhibir_Botones runs. The three counters share cnnBDSum, which Exhibir_CtasAbiePluNoEnr opens.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing
Imports System

#End Region

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region "Cargar Ept"

    ''' <summary>
    ''' Loads the rows for position mPos, ordered by aTpo, aDia and then aHr1. The copy into mdavEpt
    ''' sits outside the Try. If the load fails, mdavEpt receives whatever davEpt held before, or
    ''' Nothing.
    ''' </summary>
    Private Sub Cargar_VistaEpt()

        Try
            cnnBDEpt.ConnectionString = modstrcnnBDPdv

            cnnBDEpt.Open()

            strEpt = "SELECT * FROM vwEpt WHERE aPos = " + PreparaStr(mPos) + " ORDER BY aTpo, aDia, aHr1"

            dapEpt.SelectCommand = New SqlClient.SqlCommand(strEpt, cnnBDEpt)

            dasEpt = New DataSet

            dapEpt.Fill(dasEpt, "tabEpt")

            datEpt = dasEpt.Tables("tabEpt")

            If Not dasEpt Is Nothing Then

                davEpt = New DataView

                davEpt = dasEpt.Tables("tabEpt").DefaultView

            End If

        Catch ex As Exception

        Finally

            dapEpt.Dispose()
            dasEpt.Dispose()
            cnnBDEpt.Close()
            cnnBDEpt.Dispose()

        End Try

        mdavEpt = davEpt

    End Sub

#End Region

#Region "Cargar Enrutamientos"

    ''' <summary>
    ''' Reuses the same dasRef and clears it before Fill, so a reload replaces the routing rows
    ''' instead of appending them. Mostrar_PlusNoEnrutados counts the same vwRef rows for mPos.
    ''' </summary>
    Private Sub Cargar_VistaEnrutamientos()

        Try

            dasRef.Clear()

            cnnBDRef.ConnectionString = modstrcnnBDPdv

            cnnBDRef.Open()

            strRef = "SELECT * FROM vwRef WHERE aPos = " + PreparaStr(mPos)

            dapRef.SelectCommand = New SqlClient.SqlCommand(strRef, cnnBDRef)

            dapRef.Fill(dasRef, "tabRef")

            davRef = New DataView

            davRef = dasRef.Tables("tabRef").DefaultView

        Catch ex As Exception

        Finally

            dapRef.Dispose()
            cnnBDRef.Close()
            cnnBDRef.Dispose()

        End Try

        mdavRef = davRef

    End Sub

#End Region

#Region "Leer Mensajes"

    Private Sub Leer_Mensajes()

        Try

            dasMsg.Clear()

            cnnBDMsg.ConnectionString = modstrcnnBDPdv

            cnnBDMsg.Open()

            ' The first character of mVecPos picks the message set: "0" reads the messages for
            ' position "00" and "1" reads those for mPos. Any other character leaves strMsg as the
            ' previous call left it.
            Select Case Mid(mVecPos, 1, 1)

                Case "0"

                    'mPos temporal
                    strMsg = "SELECT * FROM vwMsg WHERE aPos = " + PreparaStr("00")

                Case "1"

                    strMsg = "SELECT * FROM vwMsg WHERE aPos = " + PreparaStr(mPos)

            End Select

            dapMsg.SelectCommand = New SqlClient.SqlCommand(strMsg, cnnBDMsg)

            dapMsg.Fill(dasMsg, "tabMsg")

            davMsg = New DataView

            davMsg = dasMsg.Tables("tabMsg").DefaultView

        Catch ex As Exception

        Finally

            dapMsg.Dispose()
            cnnBDMsg.Close()
            cnnBDMsg.Dispose()

        End Try

        mdavMsg = davMsg

    End Sub

#End Region

#Region "Leer Tpo"

    ''' <summary>
    ''' Loads every row of vwTpo with no ORDER BY. Asignar_mNomTip later reads this view by row
    ''' position.
    ''' </summary>
    Private Sub Exhibe_Tpo()

        Try

            dasTpo.Clear()

            cnnBDTpo.ConnectionString = modstrcnnBDPdv

            cnnBDTpo.Open()

            strTpo = "SELECT * from vwTpo"

            dapTpo.SelectCommand = New SqlClient.SqlCommand(strTpo, cnnBDTpo)

            dapTpo.Fill(dasTpo, "tabTpo")

            If Not dasTpo Is Nothing Then

                davTpo = dasTpo.Tables("tabTpo").DefaultView

            End If

        Catch ex As Exception

        Finally

            dapTpo.Dispose()
            cnnBDTpo.Close()
            cnnBDTpo.Dispose()

        End Try

        mdavTpo = davTpo

    End Sub

#End Region

#Region "Verificar VersionSft"

    ''' <summary>
    ''' Locates the installed PosPdv.Exe under strPF and compares its FileVersion with strVersionSvr
    ''' as plain text, so any difference counts as an update, whether newer or older. The End
    ''' statement after the check terminates the application in every case, including after the
    ''' updater has been started.
    ''' </summary>
    Private Sub Verificar_VersionSft()

        strPath = "\Grupo Norvex\Punto de Venta\"
        strSft = "PosPdv.Exe"
        strSft = strPF + strPath + strSft

        strVerNum = FileVersionInfo.GetVersionInfo(strSft).FileVersion

        'Comparar con la versión que esta en el servidor
        If Not strVersionSvr = strVerNum Then

            'El Pdv es la terminal de pago
            If Mid(mVecPdv, 67, 1) = "1" Then

                ' With flag 67 of mVecPdv set, the update installs without asking the user.
                Proceso_InstalarSft()

            Else

                Respuesta = MessageBox.Show("Hay una nueva versión de software disponible." + vbCr + strVerNum + "  Versión en su Pc" + vbCr + strVersionSvr + "  Versión en el servidor" + vbCr + vbCr + "Desea actualizar el software?" + vbCr + vbCr + "Confirmar...",
                   "Nueva versión de software...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                If Respuesta = vbYes Then

                    Proceso_InstalarSft()

                End If

            End If

        End If

        End

    End Sub

    ''' <summary>
    ''' Copies the installer and the updater from the share on strSvrPos into the same folder on the
    ''' drive of the current directory. It then starts the updater hidden. Each old copy is deleted
    ''' first, and a failed delete is ignored because the file may not exist. A failed copy shows
    ''' the error and stops the update before anything is launched.
    ''' </summary>
    Private Sub Proceso_InstalarSft()

        sFue = "\\" + strSvrPos + "\c\NorvexDocs\Pdv\Instalador"
        ' Mid$(CurDir, 1, 2) keeps only the drive letter and colon. For example, a current
        ' directory of D:\Pos gives D:.
        sDes = Mid$(CurDir, 1, 2) + "\NorvexDocs\Pdv\Instalador"

        Try : Kill(sDes + "\Instalar.msi") : Catch ex As Exception : End Try
        Try : FileCopy(sFue + "\Instalar.msi", sDes + "\Instalar.msi") : Catch ex As Exception : MessageBox.Show("No se pudo copiar el instalador desde el servidor." + vbCr + ex.Message, "Actualización de software...", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub : End Try

        Try : Kill(sDes + "\ActPdv.exe") : Catch ex As Exception : End Try
        Try : FileCopy(sFue + "\ActPdv.exe", sDes + "\ActPdv.exe") : Catch ex As Exception : MessageBox.Show("No se pudo copiar el actualizador desde el servidor." + vbCr + ex.Message, "Actualización de software...", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub : End Try

        System.Threading.Thread.Sleep(5000)

        Try

            proProc = New Process

            proProc.StartInfo.FileName = sDes + "\ActPdv.exe"
            ' The arguments are joined by single spaces, so the updater receives mPos, modSvrSql
            ' and the executable name as three separate arguments.
            proProc.StartInfo.Arguments = mPos + " " + modSvrSql + " PosPdv.Exe"
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden

            proProc.Start()

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Tareas de segundo plano"

    ''' <summary>
    ''' Character 31 of mVecPos decides whether the summary counters are shown at all. cnnBDSum is
    ''' opened here because all three counters build their commands on it. An Open failure is not
    ''' caught in this method.
    ''' </summary>
    Private Sub Exhibir_CtasAbiePluNoEnr()

        If Mid(mVecPos, 31, 1) = "1" Then

            cnnBDSum.ConnectionString = modstrcnnBDPdv

            cnnBDSum.Open()
            'Para exhibir las cuentas abiertas
            Mostrar_CtasAbiertas()

            'Para exhibir los plus no enrutados
            Mostrar_PlusNoEnrutados()

            'Para exhibir las reservaciones
            Leer_Reserva()

            cnnBDSum.Close()

            cnnBDSum.Dispose()

        Else

            'Ocultar la información de las cuentas abiertas y pendientes
            lblCtasAbi.Visible = False
            lblPluNoEnr.Visible = False
            GroupBox2.Visible = False
            lblReserva.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Counts the reservations whose aFev equals today's date formatted as yyyyMMdd text. A failed
    ''' query counts as 0 and hides the group. A count of 1 uses the singular text and any other
    ''' count uses the plural.
    ''' </summary>
    Private Sub Leer_Reserva()

        strFecG = Format(Now(), "yyyyMMdd").ToString

        strSum = "SELECT COUNT(aCon) FROM vwRsv WHERE aFev = " + PreparaStr(strFecG)

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

        Try
            mintRsv = cmdSum.ExecuteScalar
        Catch ex As Exception
            mintRsv = 0
        End Try

        Select Case mintRsv

            Case 0

                GroupBox2.Visible = False
                lblReserva.Visible = False

            Case 1

                GroupBox2.Visible = True
                lblReserva.Visible = True

                lblReserva.Text = mintRsv.ToString + "  Reservación"

            Case Else

                GroupBox2.Visible = True
                lblReserva.Visible = True

                lblReserva.Text = mintRsv.ToString + "  Reservaciones"

        End Select

    End Sub

    ''' <summary>
    ''' Uses the same aStaAbi filter that Exhibir_CtasAbiertas uses to load the open accounts. A
    ''' count of zero, or a failed query, hides the label.
    ''' </summary>
    Private Sub Mostrar_CtasAbiertas()

        'Determina el número de cuentas abiertas
        strSum = "SELECT COUNT(aCta) FROM vwCta WHERE aStaAbi = " + PreparaStr("0")

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

        Try
            intCtaAbi = cmdSum.ExecuteScalar
        Catch ex As Exception
            intCtaAbi = 0
        End Try

        Select Case intCtaAbi

            Case 0

                lblCtasAbi.Visible = False

            Case 1

                lblCtasAbi.Visible = True
                lblCtasAbi.Text = intCtaAbi.ToString + "   Cuenta abierta"

            Case Else

                lblCtasAbi.Visible = True
                lblCtasAbi.Text = intCtaAbi.ToString + "   Cuentas abiertas"

        End Select

    End Sub

    ''' <summary>
    ''' The unrouted count is derived as eligible PLUs minus routings for mPos. An eligible PLU has
    ''' aLen 5, aMod "0" and a key that does not start with 9, 88 or 89. For example, 120 eligible
    ''' and 115 routed shows 5 in red. A failed query counts as 0 on either side.
    ''' </summary>
    Private Sub Mostrar_PlusNoEnrutados()

        strSum = "SELECT COUNT(aCve) FROM vwPlu" _
                + " WHERE aLen = " + PreparaStr(5) _
                + " AND aMod = " + PreparaStr("0") _
                + " AND NOT SUBSTRING(aCve,1,1) = " + PreparaStr("9") _
                + " AND NOT SUBSTRING(aCve,1,2) = " + PreparaStr("88") _
                + " AND NOT SUBSTRING(aCve,1,2) = " + PreparaStr("89")

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

        Try
            intTotPlus = cmdSum.ExecuteScalar
        Catch ex As Exception
            intTotPlus = 0
        End Try

        strSum = "SELECT COUNT(aCve) FROM vwRef" _
                + " WHERE aPos = " + PreparaStr(mPos)

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)

        Try
            intPlusEnr = cmdSum.ExecuteScalar
        Catch ex As Exception
            intPlusEnr = 0
        End Try

        ' The difference is negative when vwRef has more rows for mPos than there are eligible
        ' PLUs. That case is also shown, because only exactly 0 hides the label.
        intRegFal = intTotPlus - intPlusEnr

        If intRegFal = 0 Then

            lblPluNoEnr.Visible = False

        Else

            lblPluNoEnr.Visible = True
            lblPluNoEnr.BackColor = Color.Red

        End If

        ' Only exactly 1 takes the singular text. At 0 the plural text is set, but the label is
        ' hidden.
        If intRegFal = 1 Then

            lblPluNoEnr.Text = intRegFal.ToString + "   Plu no enrutados"

        Else

            lblPluNoEnr.Text = intRegFal.ToString + "   Plus no enrutados"

        End If

    End Sub

#End Region

#Region "Borrar Archivos"

    ''' <summary>
    ''' Deletes every .rpt file in the user's temporary folder. A file that cannot be deleted, for
    ''' example one still open, is skipped and the loop continues.
    ''' </summary>
    Private Sub Borrar_Archivos_Temp()

        Dim strRut As String
        Dim dirInfo As System.IO.DirectoryInfo
        Dim FilInfo As System.IO.FileInfo

        ' borrar los archivos
        strRut = My.Computer.FileSystem.SpecialDirectories.Temp
        dirInfo = New System.IO.DirectoryInfo(strRut)

        For Each FilInfo In dirInfo.GetFiles("*.rpt")

            Try
                FilInfo.Delete()
            Catch ex As Exception
            End Try

        Next FilInfo

    End Sub

#End Region

#Region "Botones Pantalla"

    ''' <summary>
    ''' Maps button numbers 1 to 6 to the screen buttons. Asignar_BotonPan indexes intB0 by the aBtn
    ''' value, so this method must run before Exhibir_Botones.
    ''' </summary>
    Private Sub Cargar_Botones()

        intB0(1) = btnSal
        intB0(2) = btnArqCaj
        intB0(3) = btnInfZalvirio
        intB0(4) = btnCerApl
        intB0(5) = btnMin
        intB0(6) = btnSalir

    End Sub


    ''' <summary>
    ''' For each vwBas row, copies the columns into shared fields and calls Asignar_BotonPan, which
    ''' reads those fields. A missing or null column falls back to a default: image display 0, white
    ''' text, size 4 (10 points) and bold.
    ''' </summary>
    Private Sub Exhibir_Botones()

        'OBTENER BOTONES
        Leer_BtnBas()

        'CON EL OBJETO (VECTOR) DE APOYO
        'SE OBTIENEN LOS BOTONES DE ACUERDO
        'AL OBJETO DE LOS BOTONES DE LECTURA
        For intI = 0 To davBas.Count - 1

            'CADA PERMISO
            Try
                intPan = davBas(intI).Item("aTab")
            Catch ex As Exception
                intPan = 0
            End Try

            Try
                intBtn = davBas(intI).Item("aBtn")
            Catch ex As Exception
                intBtn = 0
            End Try

            Try
                ' A DBNull aTxt makes Trim throw, which gives an empty caption.
                strTxt = davBas(intI).Item("aTxt").Trim
            Catch ex As Exception
                strTxt = ""
            End Try

            Try
                strAdj = davBas(intI).Item("aImg").Trim
            Catch ex As Exception
                strAdj = ""
            End Try

            Try
                intExhTxt = davBas(intI).Item("aExhTxt")
            Catch ex As Exception
                intExhTxt = 0
            End Try

            Try
                intLet = davBas(intI).Item("aLet")
            Catch ex As Exception
                intLet = 1
            End Try

            Try
                intTamLet = davBas(intI).Item("aTamLet")
            Catch ex As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas(intI).Item("aNorNeg")
            Catch ex As Exception
                intNorNeg = 1
            End Try

            'Aqui se liga a la rutina de botones
            Asignar_BotonPan()

            ' A row for button 1 is applied a second time to button 6, so both buttons get the
            ' same look.
            If intBtn = 1 Then

                intBtn = 6

                Asignar_BotonPan()

            End If

        Next intI 'SE REPITE EL CICLO

    End Sub


    ''' <summary>
    ''' Only rows with aTab 0 are loaded, ordered by aBtn. If two rows share a button, the later
    ''' row's styling overwrites the earlier one.
    ''' </summary>
    Private Sub Leer_BtnBas()

        Try

            cnnBDBas.ConnectionString = modstrcnnBDPdv

            cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas WHERE aTab = " + PreparaStr(0) + " ORDER BY aBtn"

            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDBas)

            dasBas = New DataSet()

            dapBas.Fill(dasBas, "tabBas")

            datBas = dasBas.Tables("tabBas")

            If Not dasBas Is Nothing Then

                davBas = New DataView

                davBas = dasBas.Tables("tabBas").DefaultView

            End If

        Catch ex As Exception


        Finally

            dapBas.Dispose()
            dasBas.Dispose()
            cnnBDBas.Close()
            cnnBDBas.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Styles intB0(intBtn) from the fields set in Exhibir_Botones. strAdj is treated as an image
    ''' file only when characters 2 and 3 are ":\", as in C:\img.png. Any other value goes to
    ''' Leer_Color through strImgX, and the result in strColor becomes the back color.
    ''' </summary>
    Private Sub Asignar_BotonPan()

        Try
            intB0(intBtn).BackgroundImage = Nothing
        Catch ex As Exception
        End Try

        Try
            intB0(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try

        ' Values of intLet other than 0 and 1 keep the current fore color.
        Select Case intLet

            Case 0 : intB0(intBtn).ForeColor = Color.Black

            Case 1 : intB0(intBtn).ForeColor = Color.White

        End Select

        If Not Mid(strAdj, 2, 2) = ":\" Then

            Try
                intB0(intBtn).BackgroundImage = Nothing
            Catch ex As Exception
            End Try

            strImgX = strAdj

            Leer_Color()

            Try
                intB0(intBtn).BackColor = strColor
            Catch ex As Exception
            End Try

        Else

            Try
                ' If the file cannot be loaded, the button stays without an image, because the
                ' image was cleared above.
                intB0(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex As Exception
            End Try

        End If

        Try

            ' An intExhTxt of 1 clears the caption. Values other than 0 and 1 leave the caption as
            ' it was.
            Select Case intExhTxt

                Case 0 : intB0(intBtn).Text = strTxt

                Case 1 : intB0(intBtn).Text = ""

            End Select

        Catch ex As Exception

        End Try

        ' The stored size is an offset from 6 points, so an aTamLet of 4 gives a 10-point font.
        intTam = intTamLet + 6

        Try

            ' A size of 0 or less makes the Font constructor throw. The exception is swallowed and
            ' the button keeps its previous font.
            Select Case intNorNeg

                Case 0 : intB0(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1 : intB0(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)

            End Select

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Leer Suc --> Sucursal"

    ''' <summary>
    ''' Looks up branch mSuc in PdvSuc, and bolExiste reports whether a row was read. Column 1 gives
    ''' the branch name and column 4 gives mLic, so the method depends on the table's column order.
    ''' </summary>
    Private Sub Leer_Suc()

        Try

            bolExiste = False

            mNomSuc = ""
            mNomSuc2 = ""

            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            strPdv = "SELECT * FROM PdvSuc" _
                   + " WHERE PdvSuc_Cve = " + PreparaStr(mSuc)

            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader

            If darPdv.HasRows Then

                If darPdv.Read Then

                    Try
                        mNomSuc = darPdv.GetString(1).Trim
                    Catch ex As Exception
                        mNomSuc = ""
                    End Try

                    ' The name is cut or padded to exactly 14 characters so the status line keeps
                    ' its layout. For example, "Centro" gains 8 spaces.
                    If Len(mNomSuc) > 14 Then
                        mNomSuc = Mid(mNomSuc, 1, 14)
                    Else
                        mNomSuc = mNomSuc + StrDup(14 - Len(mNomSuc), " ")
                    End If

                    ' mNomSuc2 keeps the padded name alone before mNomSuc is turned into the
                    ' status line.
                    mNomSuc2 = mNomSuc

                    ' The line starts with v and characters 7 to 11 of strVerNum, so strVerNum
                    ' must already hold the version. When flag 45 of mVecPdv is not set, 14 spaces
                    ' replace the branch name, which keeps the line the same length.
                    If Not Mid(mVecPdv, 45, 1) = "1" Then

                        mNomSuc = "v" + Mid(strVerNum, 7, 5) + "   " + StrDup(14, " ") + "P" + mPos + "  L" + mLoc

                    Else

                        mNomSuc = "v" + Mid(strVerNum, 7, 5) + "   " + mNomSuc + "  P" + mPos + "  L" + mLoc

                    End If

                    Try
                        mLic = darPdv.GetString(4).Trim
                    Catch ex As Exception
                        mLic = ""
                    End Try

                    bolExiste = True

                End If

            End If

        Catch ex As Exception

        Finally
            If Not cmdPdv Is Nothing Then cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()

            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

        End Try

    End Sub

#End Region

#Region "Leer Loc"

    ''' <summary>
    ''' Looks up location mLoc in PdvLoc. Column 1 becomes mNomLoc and column 2 becomes mAlm. Both
    ''' are emptied first, so a missing row or a null column leaves them empty, and bolExiste stays
    ''' False when no row is found.
    ''' </summary>
    Private Sub Leer_Loc()

        Try

            bolExiste = False

            mNomLoc = ""
            mAlm = ""

            cnnBDLoc.ConnectionString = modstrcnnBDPdv

            cnnBDLoc.Open()

            strLoc = "SELECT * FROM PdvLoc" _
                   + " WHERE PdvLoc_Cve = " + PreparaStr(mLoc)

            cmdLoc = New SqlClient.SqlCommand(strLoc, cnnBDLoc)
            dapLoc.SelectCommand = New SqlClient.SqlCommand(strLoc, cnnBDLoc)
            darLoc = cmdLoc.ExecuteReader

            If darLoc.HasRows Then

                If darLoc.Read Then

                    Try
                        mNomLoc = darLoc.GetString(1).Trim
                    Catch ex As Exception
                        mNomLoc = ""
                    End Try

                    Try
                        mAlm = darLoc.GetString(2).Trim
                    Catch ex As Exception
                        mAlm = ""
                    End Try

                    bolExiste = True

                End If

            End If

        Catch ex As Exception

        Finally
            cmdLoc.Dispose()
            dapLoc.Dispose()
            If Not darLoc Is Nothing Then darLoc.Close()

            cnnBDLoc.Close()
            cnnBDLoc.Dispose()

        End Try

    End Sub

#End Region

    Private Sub Asignar_mNomTip()

        Try
            ' mTip is 1-based while the view is 0-based, so type 1 reads row 0. The result depends
            ' on the order in which vwTpo returns its rows. An out-of-range mTip, a null
            ' description or an unloaded view gives an empty name.
            mNomTip = mdavTpo(mTip - 1).Item("aDes").Trim
        Catch ex As Exception
            mNomTip = ""
        End Try

    End Sub

End Class
