' Builds a per-register report of collected versus declared amounts and styles the form's function
' and numeric-keypad buttons from stored configuration rows. Rep_41 loads several views of vwArq
' through Exhibe_Ctas, which runs whatever query is in strCdx and leaves the result in davCdx, so
' each query must be copied into its module-level view before the next one overwrites davCdx.
' Rep_41 then sums amounts per type on its own connection, derives cash and document differences,
' appends total and difference rows to the views and shows the report form modally. Button styling
' reads vwBas rows for one table number and applies text, image or colour, font colour and size to
' buttons held in the intB7 and intB3 arrays. The loops and helpers share the class-level intI,
' intBtn and style fields rather than passing them as arguments.
Imports System.Data.SqlClient

Partial Public Class frmPos_AltaArqueo
    Inherits System.Windows.Forms.Form

#Region " DECLARACIONES "

    ''' <summary>
    ''' Used only by Rep_41 for scalar sums; it is opened after the detail views load and closed and
    ''' disposed before summary rows are appended.
    ''' </summary>
    Dim cnnBDSum As SqlConnection
    Dim cnnBDCdx As SqlConnection
    Dim cnnBDBas7 As SqlConnection
    Dim cnnBDBas As SqlConnection
    Dim dapBas As SqlDataAdapter
    Dim dasBas As DataSet
    Dim strBas As String
    Dim davBas As DataView
    Dim datBas As DataTable
    Dim dapBas7 As SqlDataAdapter
    Dim dasBas7 As DataSet
    Dim strBas7 As String
    Dim davBas7 As DataView
    Dim datBas7 As DataTable
    Dim dapCdx As SqlDataAdapter
    Dim dasCdx As DataSet
    Dim davCdx As DataView
    Dim datCdx As DataTable
    Dim strCdx As String
    Dim cmdSum As SqlCommand
    Dim strSum As String
    Dim strDes As String

    ''' <summary>
    ''' Shared loop index: Exhibir_OtrosBotones sets it and Asignar_Boton reads davBas7(intI), so
    ''' the helper depends on the caller's current position.
    ''' </summary>
    Dim intI As Integer
    Dim intCanDoc As Integer
    Dim intCanMn As Integer
    Dim intCanDl As Integer
    Dim intCanEs As Integer


    Dim decCobPes As Decimal
    Dim decCobDls As Decimal
    Dim decCobDoc As Decimal
    Dim decDecPes As Decimal
    Dim decDecDls As Decimal
    Dim decDecDoc As Decimal
    Dim decTot As Decimal
    Dim decDif As Decimal
    Dim decCobEse As Decimal
    Dim decDecEse As Decimal
    Dim decCobEfe As Decimal
    Dim decDecEfe As Decimal
    Dim decDifEfe As Decimal
    Dim decTotMn As Decimal
    Dim decTotDl As Decimal
    Dim decTotDocs As Decimal
    Dim decCan As Decimal


    ' PUNTO - TECLADO NUMERICO
    Dim strImgX As String
    ''' <summary>
    ''' intB7 uses indexes 1 and 2 as filled by Cargar_OtrosBotones; intB3 uses 1 to 14 as filled by
    ''' Cargar_teclado, with index 11 left empty.
    ''' </summary>
    Dim intB3() As Button
    Dim intB7() As Button
    Dim intTamLet As Integer
    Dim intNorNeg As Integer
    Dim intTam As Integer
    Dim intNegBla As Integer
    Dim intBtn As Integer
    Dim intExhTxt As Integer
    Dim intLet As Integer
    Dim strTxt As String
    Dim strAdj As String
    Dim strColor As Color

    Friend WithEvents btnSalir As System.Windows.Forms.Button

#End Region

#Region " LISTADO - NUEVO "

    ''' <summary>
    ''' Order matters: each strCdx assignment and Exhibe_Ctas call replaces davCdx, so every result
    ''' is stored in its modDataView field before the next query runs.
    ''' </summary>
    Private Sub Rep_41()

        mSta = 0

        Cursor.Current = Cursors.WaitCursor

        ' Type 1 rows with a positive amount go to modDataView, type 2 to modDataView2, type 3 to
        ' modDataView3.
        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("1") & " AND aImp > " & PreparaStr(0)

        Exhibe_Ctas()

        modDataView = davCdx

        ' When position 62 of mVecPdv is "1", every loaded row is set to quantity 1 and value 0 in
        ' the view held for the report.
        If Mid(mVecPdv, 62, 1) = "1" Then
            For intI = 0 To davCdx.Count - 1
                davCdx(intI).Item("aCan") = 1
                davCdx(intI).Item("aVal") = 0
            Next
        End If

        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("2") & " AND aImp > " & PreparaStr(0)

        Exhibe_Ctas()

        modDataView2 = davCdx

        If Mid(mVecPdv, 62, 1) = "1" Then
            For intI = 0 To davCdx.Count - 1
                davCdx(intI).Item("aCan") = 1
                davCdx(intI).Item("aVal") = 0
            Next
        End If

        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("3") & " AND aImp > " & PreparaStr(0)

        Exhibe_Ctas()

        modDataView3 = davCdx

        ' Unlike the three queries above, there is no aImp > 0 filter, so type 4 and 5 rows with
        ' any amount are listed.
        strCdx = "SELECT aCve, aPlu, aTip, aCaj, aCan, aDes, aVal, aImp FROM   vwArq WHERE (aTip = '4' OR aTip = '5') AND (aCaj = " & PreparaStr(mCaj) & ")"

        Exhibe_Ctas()

        modDataView5 = davCdx

        ' The sums below run on this connection, which stays open until after Calcular_Cobrado.
        cnnBDSum.ConnectionString = modstrcnnBDPdv
        cnnBDSum.Open()

        Calcular_CobPes()
        Calcular_DecPes()
        Calcular_CobDls()
        Calcular_DecDls()
        Calcular_DecESe()

        ' Dollars are converted at mdecTc; for example, 100 pesos plus 10 dollars at 17 gives 270.
        decCobEfe = decCobPes + decCobDls * mdecTc
        decDecEfe = decDecPes + decDecDls * mdecTc

        ' With position 156 set, the declared E/S amount is also taken off. For example, declared
        ' 500, E/S 50 and collected 420 give 30, or 80 without the flag.
        If Mid(mVecPdv, 156, 1) = "1" Then
            decDifEfe = decDecEfe - decDecEse - decCobEfe
        Else
            decDifEfe = decDecEfe - decCobEfe
        End If

        ' Loads vwArq's columns under the register value "xxxx", so modDataView4 has the layout to
        ' which the cash difference row is added.
        strCdx = "SELECT * FROM vwArq WHERE aCaj = " & PreparaStr("xxxx")
        Exhibe_Ctas()
        modDataView4 = davCdx

        ' A difference row appears only when cash does not balance. A failure in AddNew is
        ' swallowed and leaves the view without the row.
        If decDifEfe <> 0 Then
            Try
                With modDataView4.AddNew
                    .BeginEdit()
                    .Item("aDes") = "      Diferencia"
                    .Item("aImp") = decDifEfe
                    .EndEdit()
                End With
            Catch ex2 As Exception
            End Try

        End If


        ' Sums all type 1 rows with no amount filter. An empty set returns DBNull, and both that
        ' and any error give 0.
        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim ObjSum As Object
            ObjSum = cmdSum.ExecuteScalar()
            If IsDBNull(ObjSum) Then
                decTotMn = 0
            Else
                decTotMn = ObjSum
            End If
        Catch eSum As Exception
            decTotMn = 0
        End Try

        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("2")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim ObjSum As Object
            ObjSum = cmdSum.ExecuteScalar()
            If IsDBNull(ObjSum) Then
                decTotDl = 0
            Else
                decTotDl = ObjSum
            End If
        Catch eSum As Exception
            decTotDl = 0
        End Try

        strSum = "SELECT SUM(aImp) FROM vwArq WHERE aCaj = " & PreparaStr(mCaj) & " AND aTip = " & PreparaStr("3")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        Try
            Dim ObjSum As Object
            ObjSum = cmdSum.ExecuteScalar()
            If IsDBNull(ObjSum) Then
                decTotDocs = 0
            Else
                decTotDocs = ObjSum
            End If
        Catch eSum As Exception
            decTotDocs = 0
        End Try

        Calcular_CobDoc()
        Calcular_DecDoc()

        ' For example, declared documents of 300 against 280 collected give a difference of 20.
        decDif = decDecDoc - decCobDoc
        ' Documents are added only to the declared total; for example, 1000 pesos, 50 dollars at
        ' 17 and 300 in documents give 2150.
        mdecTotPesos = decTotMn + decTotDl * mdecTc
        mCanPes = intCanMn + intCanDl
        mdecTotDeclarado = decTotMn + decTotDl * mdecTc + decTotDocs

        ' Recomputes the collected peso, dollar and document figures before the combined collected
        ' total.
        Calcular_Cobrado()

        ' Position 156 decides whether collected E/S (decCobEse) counts toward the total
        ' collected.
        If Mid(mVecPdv, 156, 1) = "1" Then
            mdecTotCobrado = decCobPes + decCobEse + (decCobDls * mdecTc) + decCobDoc
        Else
            mdecTotCobrado = decCobPes + (decCobDls * mdecTc) + decCobDoc
        End If

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' Each summary row is added only for a positive total. The document difference row sits
        ' inside the documents block, so it never appears when decTotDocs is zero.
        If decTotMn > 0 Then
            Try
                With modDataView.AddNew
                    .BeginEdit()
                    .Item("aDes") = "PESOS"
                    .Item("aCan") = intCanMn
                    .Item("aImp") = decTotMn
                    .EndEdit()
                End With
            Catch ex2 As Exception
            End Try
        End If

        If decTotDl > 0 Then
            Try
                With modDataView2.AddNew
                    .BeginEdit()
                    .Item("aDes") = "DOLARES"
                    .Item("aCan") = intCanDl
                    .Item("aImp") = decTotDl
                    .EndEdit()
                End With
            Catch ex2 As Exception
            End Try
        End If

        If decTotDocs > 0 Then
            Try
                With modDataView3.AddNew
                    .BeginEdit()
                    .Item("aDes") = "      DOCUMENTOS"
                    .Item("aCan") = intCanDoc
                    .Item("aImp") = decTotDocs
                    .EndEdit()
                End With
            Catch ex2 As Exception
            End Try

            If decDif <> 0 Then
                Try
                    With modDataView3.AddNew
                        .BeginEdit()
                        .Item("aDes") = "      Diferencia"
                        .Item("aImp") = decDif
                        .EndEdit()
                    End With
                Catch ex2 As Exception
                End Try
            End If

        End If

        ' Unlike the totals above, this E/S row is always added, even when decDecEse is zero.
        Try
            With modDataView5.AddNew
                .BeginEdit()
                .Item("aDes") = "      E/S EFECTIVO"
                .Item("aCan") = intCanEs
                .Item("aImp") = decDecEse
                .EndEdit()
            End With
        Catch ex2 As Exception
        End Try

        ' Insertar_Linea only fills the shared fields with a "." spacer, which Asignar_Ese then
        ' appends before the three E/S rows that follow.
        Insertar_Linea()
        Asignar_Ese()

        strDes = "E/S DECLARADO"
        decCan = 0
        ' The declared E/S figure comes from the text shown in lblCob4 rather than from a computed
        ' field.
        decTot = lblCob4.Text
        Asignar_Ese()

        strDes = "E/S COBRADO"
        decCan = 0
        ' The collected E/S figure is shown negated. The next row is lblCob4 minus decDecEse, so
        ' for example 120 and 100 give 20.
        decTot = -decDecEse
        Asignar_Ese()

        strDes = "      DIFERENCIA"
        decCan = 0
        decTot = CDec(lblCob4.Text) - decDecEse
        Asignar_Ese()

        modRep = 31

        ' With position 154 set, Actualizar_Emp and No_Habilitar run and GroupBox3 is shown before
        ' the report dialog opens.
        If Mid(mVecPdv, 154, 1) = "1" Then
            Actualizar_Emp()
            No_Habilitar()
            GroupBox3.Visible = True
        End If

        Dim mFrmImpReportes As New frmPos_ImpReportes
        mFrmImpReportes.ShowDialog()
        mFrmImpReportes.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds nothing by itself and must be followed by Asignar_Ese to produce the spacer row.
    ''' </summary>
    Private Sub Insertar_Linea()
        strDes = "."
        decCan = 0
        decTot = 0
    End Sub

    ''' <summary>
    ''' Appends strDes, decCan and decTot as one row of modDataView5. Unlike the other AddNew
    ''' blocks, a failure here is shown to the user.
    ''' </summary>
    Private Sub Asignar_Ese()
        Try
            With modDataView5.AddNew
                .BeginEdit()
                .Item("aDes") = strDes
                .Item("aCan") = decCan
                .Item("aImp") = decTot
                .EndEdit()
            End With
        Catch eRtc As Exception
            MessageBox.Show(eRtc.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates collected amounts only; declared figures and E/S are not refreshed here.
    ''' </summary>
    Private Sub Calcular_Cobrado()

        Calcular_CobPes()
        Calcular_CobDls()
        Calcular_CobDoc()

    End Sub

    ''' <summary>
    ''' Runs strCdx into a new DataSet and sets davCdx to its default view; on failure the error is
    ''' shown and davCdx is set to an empty view.
    ''' </summary>
    Private Sub Exhibe_Ctas()

        Try

            ' The connection string is set again on each call because the Finally block closes and
            ' disposes the connection after every query.
            cnnBDCdx.ConnectionString = modstrcnnBDPdv
            cnnBDCdx.Open()

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If

        Catch ex As Exception
            davCdx = New DataView
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

    End Sub

#End Region

#Region " EXHIBE BOTONES FUNCION "

    ''' <summary>
    ''' Must run before Exhibir_OtrosBotones, which writes through these slots.
    ''' </summary>
    Private Sub Cargar_OtrosBotones()
        intB7(1) = btnSalir
        intB7(2) = btnImprimir
    End Sub

    ''' <summary>
    ''' For each table 7 row, aBtn 58 styles slot 1 (btnSalir) and 35 styles slot 2 (btnImprimir).
    ''' Other codes, and an unreadable aBtn that becomes 0, are skipped.
    ''' </summary>
    Private Sub Exhibir_OtrosBotones()

        Leer_BtnBas7()
        For intI = 0 To davBas7.Count - 1

            Try
                intBtn = davBas7(intI)("aBtn")
            Catch eBtn As Exception
                intBtn = 0
            End Try

            Select Case intBtn
                Case 58
                    intBtn = 1
                    Asignar_Boton()
                Case 35  ' #
                    intBtn = 2
                    Asignar_Boton()
            End Select

        Next

    End Sub

#End Region

#Region " ASIGNAR BOTONES FUNCION "

    ''' <summary>
    ''' Reads row intI of davBas7. Each missing or unconvertible field falls back to a default:
    ''' empty text and image, text shown, white letters, size 4, bold.
    ''' </summary>
    Private Sub Asignar_Boton()

        Try
            strTxt = davBas7(intI)("aTxt").Trim
        Catch ePdv As Exception
            strTxt = ""
        End Try

        Try
            strAdj = davBas7(intI)("aImg").Trim
        Catch ePdv As Exception
            strAdj = ""
        End Try

        Try
            intExhTxt = davBas7(intI)("aExhTxt")
        Catch ePdv As Exception
            intExhTxt = 0
        End Try

        Try
            intLet = davBas7(intI)("aLet")
        Catch ePdv As Exception
            intLet = 1
        End Try

        Try
            intTamLet = davBas7(intI)("aTamLet")
        Catch ePdv As Exception
            intTamLet = 4
        End Try

        Try
            intNorNeg = davBas7(intI)("aNorNeg")
        Catch ePdv As Exception
            intNorNeg = 1
        End Try

        Asignar_BotonPan()

    End Sub

    ''' <summary>
    ''' Each property is set in its own Try, so one failed assignment does not stop the rest from
    ''' being applied to intB7(intBtn).
    ''' </summary>
    Private Sub Asignar_BotonPan()

        Try
            intB7(intBtn).BackgroundImage = Nothing
        Catch eBmp As Exception
        End Try

        Try
            intB7(intBtn).BackColor = Nothing
        Catch eBtn As Exception
        End Try

        Try
            ' Only 0 (black) and 1 (white) are handled; any other value leaves the current font
            ' colour.
            Select Case intLet
                Case 0
                    intB7(intBtn).ForeColor = Color.Black
                Case 1
                    intB7(intBtn).ForeColor = Color.White
            End Select
        Catch eBtn As Exception
        End Try

        ' Only a value starting with a drive letter and ":\" is loaded as an image file; anything
        ' else, including empty, goes to Leer_Color as strImgX.
        If Mid(strAdj, 2, 2) <> ":\" Then
            Try
                intB7(intBtn).BackgroundImage = Nothing
            Catch eBtn As Exception
            End Try
            strImgX = strAdj
            Leer_Color()
            Try
                intB7(intBtn).BackColor = strColor
            Catch eBtn As Exception
            End Try
        Else
            Try
                intB7(intBtn).BackgroundImage = Image.FromFile(strAdj)
            Catch ex2 As Exception
            End Try
        End If

        Try
            ' 0 shows the configured text and 1 clears it; other values leave the button text as
            ' it was.
            Select Case intExhTxt
                Case 0
                    intB7(intBtn).Text = strTxt
                Case 1
                    intB7(intBtn).Text = ""
            End Select
        Catch eBtn As Exception
        End Try
        ' For example, the default size of 4 becomes a 10-point font.
        intTam = intTamLet + 6
        Try
            Select Case intNorNeg
                Case 0
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                Case 1
                    intB7(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
            End Select
        Catch eBtn As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads table 7 rows ordered by aBtn. Errors are ignored, so davBas7 keeps whatever it held
    ''' before.
    ''' </summary>
    Private Sub Leer_BtnBas7()

        Try

            cnnBDBas7.ConnectionString = modstrcnnBDPdv
            cnnBDBas7.Open()

            strBas7 = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(7) & " ORDER BY aBtn"
            dapBas7.SelectCommand = New SqlCommand(strBas7, cnnBDBas7)
            dasBas7 = New DataSet()
            dapBas7.Fill(dasBas7, "tabBas7")
            datBas7 = dasBas7.Tables("tabBas7")
            If Not dasBas7 Is Nothing Then
                davBas7 = New DataView
                davBas7 = dasBas7.Tables("tabBas7").DefaultView
            End If

        Catch ex As Exception
        Finally
            dapBas7.Dispose()
            dasBas7.Dispose()
            cnnBDBas7.Close()
            cnnBDBas7.Dispose()
        End Try

    End Sub

#End Region

#Region " PUNTO - TECLADO NUMERICO "

    ''' <summary>
    ''' Index 1 holds btn0, so each digit button sits at its digit plus one.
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
        intB3(11) = Nothing
        intB3(12) = btnBack
        intB3(13) = btnEnter
        intB3(14) = btnPunto
    End Sub

    ''' <summary>
    ''' For each table 3 row, aBtn is kept as read, without the remapping used for function buttons,
    ''' and aLet is stored in intNegBla rather than intLet before Asignar_BotonPanTeclado runs.
    ''' </summary>
    Private Sub Exhibe_Teclado()

        Leer_BtnTeclado()

        For intI = 0 To davBas.Count - 1

            Try
                intBtn = davBas(intI)("aBtn")
            Catch eBtn As Exception
                intBtn = 0
            End Try

            Try
                strTxt = davBas(intI)("aTxt").Trim
            Catch ePdv As Exception
                strTxt = ""
            End Try

            Try
                strAdj = davBas(intI)("aImg").Trim
            Catch ePdv As Exception
                strAdj = ""
            End Try


            Try
                intExhTxt = davBas(intI)("aExhTxt")
            Catch ePdv As Exception
                intExhTxt = 0
            End Try

            Try
                intNegBla = davBas(intI)("aLet")
            Catch ePdv As Exception
                intNegBla = 1
            End Try

            Try
                intTamLet = davBas(intI)("aTamLet")
            Catch ePdv As Exception
                intTamLet = 4
            End Try

            Try
                intNorNeg = davBas(intI)("aNorNeg")
            Catch ePdv As Exception
                intNorNeg = 1
            End Try

            Asignar_BotonPanTeclado()

        Next

    End Sub

    ''' <summary>
    ''' Same pattern as Leer_BtnBas7 but for table 3, with errors ignored and davBas left unchanged
    ''' on failure.
    ''' </summary>
    Private Sub Leer_BtnTeclado()

        Try

            cnnBDBas.ConnectionString = modstrcnnBDPdv
            cnnBDBas.Open()

            strBas = "SELECT * FROM vwBas WHERE aTab = " & PreparaStr(3) & " ORDER BY aBtn"
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDBas)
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

#End Region


End Class
