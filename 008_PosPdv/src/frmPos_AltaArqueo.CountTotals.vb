' The routines frmPos_AltaArqueo (the cash count) calls and no piece held: the sums from
' frmPos_ReportesPos.CashAuditAndStock, PreparaStr from .CustomButtonsAndDateChange, Actualizar_Emp and Asignar_txtCve from frmPos_MenuPrincipal.
Partial Public Class frmPos_AltaArqueo

    Private davPes, davDls, davDoc, davEse As New DataView
    ''' <summary>
    ''' decCam and decPro hold the vwCta sums that Calcular_CobPes folds into decCobPes; decDec and
    ''' intCan hold one row's amount and count inside the Calcular_Dec loops.
    ''' </summary>
    Private decCam, decDec, decPro As Decimal
    Private intCan As Integer
    Private cnnBDPdv As New SqlClient.SqlConnection
    Private dapPdv As New SqlClient.SqlDataAdapter
    Private strDatos, strPdv As String
    Private cmdDatos As SqlClient.SqlCommand
    ''' <summary>
    ''' Holds one query's result inside Calcular_CobDoc until Calcular_decCobDoX adds it to
    ''' decCobDoc.
    ''' </summary>
    Private decCobDocX As Decimal

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Expected pesos for till mCaj: vwPag payments with aPlu 91101, plus SUM(aCam) and minus
    ''' SUM(aPro) from vwCta. All three queries run on cnnBDSum, which must already be open; a NULL
    ''' sum (no rows) or a failed query counts as 0.
    ''' </summary>
    Private Sub Calcular_CobPes()
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91101") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decCobPes = 0
            Else
                decCobPes = mResp
            End If
        Catch ex As Exception
            decCobPes = 0
        End Try
        strSum = "SELECT SUM(aPro) FROM vwCta WHERE aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decPro = 0
            Else
                decPro = mResp
            End If
        Catch ex As Exception
            decPro = 0
        End Try
        strSum = "SELECT SUM(aCam) FROM vwCta WHERE aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decCam = 0
            Else
                decCam = mResp
            End If
        Catch ex As Exception
            decCam = 0
        End Try
        ' Example: payments 1000, aCam 50 and aPro 30 give decCobPes = 1000 + 50 - 30 = 1020.
        decCobPes = decCobPes + decCam - decPro
    End Sub

    ''' <summary>
    ''' Counted pesos: sums aImp and aCan over every row of modDataView into decDecPes and intCanMn.
    ''' A missing or unreadable value counts as 0 without stopping the loop.
    ''' </summary>
    Private Sub Calcular_DecPes()
        decDecPes = 0
        intCanMn = 0
        davPes = modDataView
        For intI = 0 To davPes.Count - 1
            Try
                decDec = davPes.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davPes.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            decDecPes = decDecPes + decDec
            intCanMn = intCanMn + intCan
        Next
    End Sub

    ''' <summary>
    ''' Expected dollars for till mCaj from vwPag payments with aPlu 91102. A NULL sum or a failed
    ''' query gives 0 before the division.
    ''' </summary>
    Private Sub Calcular_CobDls()
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91102") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim mResp As Object
            mResp = cmdSum.ExecuteScalar
            If IsDBNull(mResp) Then
                decCobDls = 0
            Else
                decCobDls = mResp
            End If
        Catch ex As Exception
            decCobDls = 0
        End Try
        ' The sum is divided by the exchange rate mdecTc, e.g. 2000 / 20 gives 100.
        decCobDls = decCobDls / mdecTc
    End Sub

    Private Sub Calcular_DecDls()
        decDecDls = 0
        intCanDl = 0
        davDls = modDataView2
        For intI = 0 To davDls.Count - 1
            Try
                decDec = davDls.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davDls.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            decDecDls = decDecDls + decDec
            intCanDl = intCanDl + intCan
        Next
    End Sub

    ''' <summary>
    ''' The total is reset first. Each block then sets cmdSum and lets Calcular_decCobDoX add its
    ''' sum, so every block must set the command before it calls. Credits match aPlu 91103 exactly;
    ''' the other blocks match the first two characters of aPlu (92 to 96 and 98).
    ''' </summary>
    Private Sub Calcular_CobDoc()
        decCobDoc = 0
        'Créditos ============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE aPlu = " & PreparaStr("91103") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Vales ===============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("92") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Canjes ==============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("93") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Cartas ==============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("94") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Boucher =============================================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("95") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Tarjetas de Reposición ==============================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("96") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
        'Tarjetas de Reposición ==============================
        strSum = "SELECT SUM(aImp) FROM vwPag WHERE SUBSTRING(aPlu,1,2) = " & PreparaStr("98") & " AND aCaj = " & PreparaStr(mCaj)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Calcular_decCobDoX()
    End Sub

    ''' <summary>
    ''' Runs the same loop as Calcular_DecPes, here over modDataView3, into decDecDoc and intCanDoc.
    ''' </summary>
    Private Sub Calcular_DecDoc()
        decDecDoc = 0
        intCanDoc = 0
        davDoc = modDataView3
        For intI = 0 To davDoc.Count - 1
            Try
                decDec = davDoc.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davDoc.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            decDecDoc = decDecDoc + decDec
            intCanDoc = intCanDoc + intCan
        Next
    End Sub

    ''' <summary>
    ''' Runs the same loop over modDataView5, into decDecEse and intCanEs.
    ''' </summary>
    Private Sub Calcular_DecESe()
        decDecEse = 0
        intCanEs = 0
        davEse = modDataView5
        For intI = 0 To davEse.Count - 1
            Try
                decDec = davEse.Item(intI).Item("aImp")
            Catch ex As Exception
                decDec = 0
            End Try
            Try
                intCan = davEse.Item(intI).Item("aCan")
            Catch ex As Exception
                intCan = 0
            End Try
            decDecEse = decDecEse + decDec
            intCanEs = intCanEs + intCan
        Next
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes the bare word NULL. Any other value has its single
    ''' quotes doubled and is trimmed and quoted, e.g. a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    ''' <summary>
    ''' Sets PdvEmp_Turno to '1' and PdvEmp_EfeCaj to '0' for company mEmp; the 0 argument reaches
    ''' PreparaStr as the string "0". Actualiza_datos runs the text through strDatos. A blank mEmp
    ''' gives WHERE ... = NULL, which matches no row under the default ANSI null setting.
    ''' </summary>
    Private Sub Actualizar_Emp()
        strPdv = "UPDATE PdvEmp" & _
          " SET " & "PdvEmp_Turno" & " = " & PreparaStr("1") & " ," & "PdvEmp_EfeCaj" & " = " & PreparaStr(0) & _
          " WHERE " & "PdvEmp_Cve" & " = " & PreparaStr(mEmp)

        dapPdv.UpdateCommand = New SqlCommand(strPdv, cnnBDPdv)
        strDatos = strPdv
        Actualiza_datos()

    End Sub

    ''' <summary>
    ''' Shows strCve in txtCve and puts the caret after its last character.
    ''' </summary>
    Private Sub Asignar_txtCve()
        txtCve.Text = strCve
        Call Cursor_AlFinal()
    End Sub

    ''' <summary>
    ''' Reads the cmdSum the caller just set. A NULL sum cannot convert to Decimal, so it lands in
    ''' the Catch and adds 0, as a failed query does.
    ''' </summary>
    Private Sub Calcular_decCobDoX()
        Try
            decCobDocX = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCobDocX = 0
        End Try
        decCobDoc = decCobDoc + decCobDocX
    End Sub

    ''' <summary>
    ''' Opens cnnBDPdv on modstrcnnBDPdv for one statement and drops any error. The Finally closes
    ''' and disposes the connection whether or not the statement ran.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception

        Finally
            If Not cmdDatos Is Nothing Then cmdDatos.Dispose()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try

    End Sub
    Private Sub Cursor_AlFinal()
        txtCve.Focus()
        txtCve.DeselectAll()
        ' After DeselectAll the selection length is 0, so the caret goes to Text.Length, e.g. 3
        ' for "123".
        txtCve.SelectionStart = txtCve.SelectionLength + txtCve.Text.Length
    End Sub

    ''' <summary>
    ''' Defined nowhere; written from its caller (Rep_41, when Mid(mVecPdv, 154, 1) = "1"): once the count
    ''' is printed the shift is closed, so the keypad and the count grids no longer take entries.
    ''' </summary>
    Private Sub No_Habilitar()
        ' Disabling each frame also disables every control inside it.
        For Each ctlX As Control In {fraTec, fraPes, fraDls, fraDoc, fraEse}
            ctlX.Enabled = False
        Next
    End Sub

End Class
