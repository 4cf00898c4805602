' Builds the cash in/out section of a shift report as rows in the view davEse, and fills net and
' converted amounts into the payment view davPag. EntSalEfe drives the section: Leer_Ese loads a
' one-row template query that defines the columns, then each report line is staged in the shared
' fields strNomLx, decCan, decTot and strSta and appended by Asignar_Ese. After the rows are
' built, the template row is deleted, the view is published to modDataViewEsEfe, and
' Asigna_Variables flips the signs of the four cash totals and recomputes mdec97. Exhibe_Pagos and
' Fecha_Salida each open cnnBDSum, run scalar queries, then close and dispose it.
Imports System.Data
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmPos_Cuenta
    Inherits System.Windows.Forms.Form

    Private Sub EntSalEfe()

        ' The literal SELECT returns exactly one row, which gives the view its columns aDes, aCan,
        ' aTot and aVod; that row is deleted once all lines are added.
        strEse = "SELECT  '-' As aDes, 0.00 AS aCan, 0.00 AS aTot, '-' AS aVod "
        Call Leer_Ese()

        Cursor.Current = Cursors.WaitCursor

        ' A blank spacer row opens the section.
        Call Insertar_Linea()
        Call Asignar_Ese()

        ' The character at position 155 of mVecPdv picks compact mode ("1"), where only non-zero
        ' lines are written; any other value writes every line.
        If Mid(mVecPdv, 155, 1) = "1" Then

            ' The section appears only if one of the four movement totals is non-zero; a non-zero
            ' mdec97 alone does not trigger it.
            If mdecEntEfe <> 0 Or mdecVtaCer <> 0 Or mdecAnticip <> 0 Or mdecSalEfe <> 0 Then

                strNomLx = "E/S EFECTIVO" : decCan = 0 : decTot = 0 : strSta = "1"
                Call Asignar_Ese()

                If mdecEntEfe <> 0 Then
                    strNomLx = "Ent Efectivo" : decCan = intNumEntEfe : decTot = mdecEntEfe : strSta = "0"
                    Call Asignar_Ese()
                End If

                If mdecVtaCer <> 0 Then
                    strNomLx = "Vta certificados" : decCan = intNumVtaCer : decTot = mdecVtaCer : strSta = "0"
                    Call Asignar_Ese()
                End If

                If mdecAnticip <> 0 Then
                    strNomLx = "Anticipos" : decCan = intNumAnticip : decTot = mdecAnticip : strSta = "0"
                    Call Asignar_Ese()
                End If

                If mdecSalEfe <> 0 Then
                    strNomLx = "Sal Efectivo" : decCan = intNumSalEfe : decTot = mdecSalEfe : strSta = "0"
                    Call Asignar_Ese()
                End If

                ' mdec97 is read as it stands at this point; Asigna_Variables recomputes it only
                ' after the rows are built.
                If mdec97 <> 0 Then
                    strNomLx = "Tot E/S Efectivo" : decCan = 0 : decTot = mdec97 : strSta = "1"
                    Call Asignar_Ese()
                End If

                Call Insertar_Linea()
                Call Asignar_Ese()
                ' Change and mdecPro are always subtracted whatever their sign: mdecEfeCob 1000,
                ' mdecCam -50, mdecPro 30 gives 1000 - 50 - 30 = 920.
                strNomLx = "Efectivo Neto" : decCan = 0 : decTot = mdecEfeCob - Math.Abs(mdecCam) - Math.Abs(mdecPro) : strSta = "0"
                Call Asignar_Ese()

                strNomLx = "Ent/Sal Efec" : decCan = 0 : decTot = mdec97 : strSta = "0"
                Call Asignar_Ese()

                ' Net cash plus the movement total, e.g. 920 + 300 = 1220.
                strNomLx = "EFEC TOTAL" : decCan = 0 : decTot = mdecEfeCob - Math.Abs(mdecCam) - Math.Abs(mdecPro) + mdec97 : strSta = "1"
                Call Asignar_Ese()

                Call Insertar_Linea()
                Call Asignar_Ese()

            End If

        Else

            ' Full mode writes every line, including those whose amounts are zero.
            strNomLx = "E/S EFECTIVO" : decCan = 0 : decTot = 0 : strSta = "1"
            Call Asignar_Ese()

            strNomLx = "Ent Efectivo" : decCan = intNumEntEfe : decTot = mdecEntEfe : strSta = "0"
            Call Asignar_Ese()

            strNomLx = "Vta certificados" : decCan = intNumVtaCer : decTot = mdecVtaCer : strSta = "0"
            Call Asignar_Ese()

            strNomLx = "Anticipos" : decCan = intNumAnticip : decTot = mdecAnticip : strSta = "0"
            Call Asignar_Ese()

            strNomLx = "Sal Efectivo" : decCan = intNumSalEfe : decTot = mdecSalEfe : strSta = "0"
            Call Asignar_Ese()

            strNomLx = "Tot E/S Efectivo" : decCan = 0 : decTot = mdec97 : strSta = "1"
            Call Asignar_Ese()

            Call Insertar_Linea()
            Call Asignar_Ese()
            strNomLx = "Efectivo Neto" : decCan = 0 : decTot = mdecEfeCob - Math.Abs(mdecCam) - Math.Abs(mdecPro) : strSta = "0"
            Call Asignar_Ese()

            strNomLx = "Ent/Sal Efec" : decCan = 0 : decTot = mdec97 : strSta = "0"
            Call Asignar_Ese()

            strNomLx = "EFEC TOTAL" : decCan = 0 : decTot = mdecEfeCob - Math.Abs(mdecCam) - Math.Abs(mdecPro) + mdec97 : strSta = "1"
            Call Asignar_Ese()

            Call Insertar_Linea()
            Call Asignar_Ese()
        End If

        Try
            ' Removes the template row at index 0; any error is ignored.
            davEse.Delete(0)
        Catch exc As Exception
        End Try

        ' Rows hold the totals as they were before Asigna_Variables flips their signs.
        modDataViewEsEfe = davEse
        Call Asigna_Variables()

    End Sub

    ''' <summary>
    ''' Resets the four staged fields so the next Asignar_Ese call writes an empty row with aVod
    ''' "0".
    ''' </summary>
    Private Sub Insertar_Linea()

        strNomLx = "" : decCan = 0 : decTot = 0 : strSta = "0"

    End Sub

    Private Sub Leer_ForPag()

        Try
            ' Fill appends to an existing table, so the dataset is emptied first to avoid
            ' duplicate rows.
            dasForPag.Clear()
            ' The connection string is set before every Open, since the same connection object is
            ' disposed at the end of each call.
            cnnBDForPag.ConnectionString = modstrcnnBDPdv
            cnnBDForPag.Open()

            dapForPag.SelectCommand = New SqlCommand(strForPag, cnnBDForPag)
            dapForPag.Fill(dasForPag, "tabForPag")
            davForPag = dasForPag.Tables("tabForPag").DefaultView

            If Not dasForPag Is Nothing Then
            End If

        Catch exc As Exception
            ' On error the message is shown and davForPag keeps whatever view it held before.
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapForPag.Dispose()
            cnnBDForPag.Close()
            cnnBDForPag.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same load pattern as Leer_ForPag, for the query in strEse into tabEse.
    ''' </summary>
    Private Sub Leer_Ese()

        Try
            dasEse.Clear()
            cnnBDEse.ConnectionString = modstrcnnBDPdv
            cnnBDEse.Open()

            dapEse.SelectCommand = New SqlCommand(strEse, cnnBDEse)
            dapEse.Fill(dasEse, "tabEse")
            davEse = dasEse.Tables("tabEse").DefaultView

            If Not dasEse Is Nothing Then
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapEse.Dispose()
            cnnBDEse.Close()
            cnnBDEse.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Appends one row from the staged fields; aVod carries strSta, which callers set to "1" on
    ''' headings and totals and "0" on details and blanks.
    ''' </summary>
    Private Sub Asignar_Ese()

        Try
            With davEse.AddNew
                .BeginEdit()
                .Item("aDes") = strNomLx
                .Item("aCan") = decCan
                .Item("aTot") = decTot
                .Item("aVod") = strSta
                .EndEdit()
            End With

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try

    End Sub

    Private Sub Asigna_Variables()

        ' Each call flips the signs again, so a second call restores the original values.
        mdecEntEfe = -1 * mdecEntEfe
        mdecVtaCer = -1 * mdecVtaCer
        mdecAnticip = -1 * mdecAnticip
        mdecSalEfe = -1 * mdecSalEfe

        mintEntEfe = Math.Abs(mintEntEfe)
        mintVtaCer = Math.Abs(mintVtaCer)
        mintAntici = Math.Abs(mintAntici)
        mintSalEfe = Math.Abs(mintSalEfe)

        ' With mdecEntEfe -500 and mdecSalEfe 200 before the call, they become 500 and -200, and
        ' mdec97 = 300 when the others are zero.
        mdec97 = mdecEntEfe + mdecVtaCer + mdecAnticip + mdecSalEfe
        ' mdec91 grows by mdecPro on every call.
        mdec91 = mdec91 + mdecPro

    End Sub

    Private Sub Exhibe_Pagos()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        ' For each payment row, computes a net amount and a converted amount and writes both back
        ' into the row.
        For intI = 0 To davPag.Count - 1

            decNet = 0 : decDls = 0

            Try
                ' Each read falls back to a default when the column is missing or a null value
                ' fails the conversion.
                strPluX = Me.davPag(intI).Item("aPlu")
            Catch exc As Exception
                strPluX = ""
            End Try

            Try
                decImp = Me.davPag(intI).Item("aImp")
            Catch exc As Exception
                decImp = 0
            End Try

            Try
                decCam = Me.davPag(intI).Item("aCam")
            Catch exc As Exception
                decCam = 0
            End Try

            Try
                decTca = Me.davPag(intI).Item("aTca")
            Catch exc As Exception
                decTca = 1
            End Try

            If strPluX <> "" Then

                decDls = 0 : decNet = decImp

                Select Case strPluX
                    Case "91101", "91102"
                        decNet = decImp
                    Case "91102"
                        decNet = decImp
                    Case "91103"
                        ' Code 91103 adds change: aImp 100, aCam 15 gives 115.
                        decNet = decImp + decCam
                End Select

                Select Case Mid(strPluX, 1, 3)
                    Case "912"
                        ' Codes starting with 912 subtract change: aImp 100, aCam 15 gives 85.
                        decNet = decImp - decCam
                End Select

                Select Case Mid(strPluX, 1, 2)
                    Case "92", "93", "94", "95", "96", "97", "98", "99"
                        decNet = decImp
                End Select

            Else
                decNet = 0
                decDls = 0
            End If

            ' Conversion runs only for codes starting with 91 but not 912; an empty code matches
            ' neither test, so decDls stays 0.
            If Mid(strPluX, 1, 3) <> "912" Then
                If Mid(strPluX, 1, 2) = "91" Then

                    ' The summed PdvPlu_Pre1 of the payment code is used as the divisor for the
                    ' converted amount.
                    strSum = "SELECT SUM(PdvPlu_Pre1) FROM PdvPlu WHERE PdvPlu_Cve = @Cve"
                    cmdSum = New SqlCommand(strSum, cnnBDSum)
                    cmdSum.Parameters.AddWithValue("@Cve", strPluX)

                    Try
                        Dim vardecTc As Object = cmdSum.ExecuteScalar()

                        If IsDBNull(vardecTc) Then
                            decTc = 0 ' valor por default a la tasa de cambio 0
                        Else
                            decTc = CType(vardecTc, Decimal)
                        End If

                        Try
                            ' Decimal division by a zero rate throws, giving 0. Math.Round rounds
                            ' half to even: 1000 / 18.5 = 54.05 becomes 54.
                            decDls = Math.Round(decNet / decTc)
                        Catch exc As Exception
                            decDls = 0
                        End Try

                    Catch exc2 As Exception
                        decDls = 0
                    Finally
                    End Try

                End If
            Else
                decDls = 0
            End If

            Me.davPag(intI).Item("aNet") = decNet
            Me.davPag(intI).Item("aDls") = decDls

        Next intI

        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

    ''' <summary>
    ''' Sets mFecSal to the latest PdvEys_FecS for mEmp.
    ''' </summary>
    Private Sub Fecha_Salida()

        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        strSum = "SELECT MAX(PdvEys_FecS) FROM PdvEys WHERE PdvEys_Cve = @Cve"
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Cve", mEmp)

        Try
            ' With no matching rows MAX returns DBNull, the cast to Date fails, and mFecSal
            ' becomes the current time.
            mFecSal = CType(cmdSum.ExecuteScalar(), Date)
        Catch exc As Exception
            mFecSal = Now
        Finally
        End Try

        cnnBDSum.Close()
        cnnBDSum.Dispose()

    End Sub

End Class
