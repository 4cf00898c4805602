' Fills two order-line grids, grdCdxF and grdCdxD, each backed by its own DataSet and DataView.
' Exhibir_Nota1/2 run a stored SQL text into a DataSet and bind the grid to the table's view.
' Cargar_Nota1/2 walk a second source table row by row: they copy each row into shared variables,
' format them as display text, append a new row to the bound view and then call
' Calcular_TotalNota. Asignar_colorAmarillo1/2 repaint each grid's rows from its Vod column. The
' methods pass data through variables declared outside them, such as strPluX, strVodX, decCanX and
' mVecPlu, so each call overwrites what an earlier step left there.
Imports System.Data.SqlClient
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math

Partial Public Class frmPos_Transferencias
    Inherits Form

#Region "Declaraciones"

#End Region
    ''' <summary>
    ''' Paints each row of grdCdxF whose Vod cell is "V" yellow and stripes the rest White or
    ''' WhiteSmoke by row index; e.g. rows with Vod "", "V", "" become White, Yellow, White. The
    ''' loop bound comes from davCdxF, so the grid should already be bound to that view.
    ''' </summary>
    Private Sub Asignar_colorAmarillo1()
        grdCdxF.ClearSelection()
        ' intI, strVodX and strPluX are not local, so after the loop they hold the last row's
        ' values for any later code that reads them.
        For intI = 0 To davCdxF.Count - 1
            ' An unreadable cell (missing column, DBNull, index past the grid) falls back to ".",
            ' which is not "V", so that row just gets the stripe colour.
            Try
                strVodX = grdCdxF.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try

            Try
                strPluX = grdCdxF.Rows(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try

            If strVodX = "V" Then
                grdCdxF.Rows(intI).DefaultCellStyle.BackColor = Color.Yellow
            Else
                Select Case intI Mod 2
                    Case 0
                        grdCdxF.Rows(intI).DefaultCellStyle.BackColor = Color.White
                    Case 1
                        grdCdxF.Rows(intI).DefaultCellStyle.BackColor = Color.WhiteSmoke
                End Select
                ' Clearing the selection keeps a selected row's highlight from covering the colour
                ' just assigned.
                grdCdxF.ClearSelection()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same rule as Asignar_colorAmarillo1, applied to grdCdxD with its row count taken from
    ''' davCdxD.
    ''' </summary>
    Private Sub Asignar_colorAmarillo2()
        grdCdxD.ClearSelection()
        For intI = 0 To davCdxD.Count - 1
            Try
                strVodX = grdCdxD.Rows(intI).Cells("Vod").Value
            Catch ex As Exception
                strVodX = "."
            End Try
            Try
                strPluX = grdCdxD.Rows(intI).Cells("Plu").Value
            Catch ex As Exception
                strPluX = ""
            End Try
            If strVodX = "V" Then
                grdCdxD.Rows(intI).DefaultCellStyle.BackColor = Color.Yellow
            Else
                Select Case intI Mod 2
                    Case 0
                        grdCdxD.Rows(intI).DefaultCellStyle.BackColor = Color.White
                    Case 1
                        grdCdxD.Rows(intI).DefaultCellStyle.BackColor = Color.WhiteSmoke
                End Select
                grdCdxD.ClearSelection()
            End If
        Next
    End Sub
    Private Sub Exhibir_Nota1()
        Try
            ' Any failure below is shown to the user. Because the DataSet is cleared first, a failed Fill
            ' leaves the grid showing an order with no lines.
            dasCdxF.Clear()
            ' The connection string is set again on every call because the Finally block disposes
            ' the connection each time.
            cnnBDCdxF.ConnectionString = modstrcnnBDPdv
            cnnBDCdxF.Open()
            dapCdxF.SelectCommand = New SqlCommand(strCdxF, cnnBDCdxF)
            dapCdxF.Fill(dasCdxF, "tabCdxF")
            davCdxF = New DataView
            ' davCdxF ends up as the table's DefaultView, the same view that Asignar_Grid1 appends
            ' to and the colour loop counts.
            davCdxF = dasCdxF.Tables("tabCdxF").DefaultView
            grdCdxF.DataSource = davCdxF
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdxF.Dispose()
            cnnBDCdxF.Close()
            cnnBDCdxF.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of Exhibir_Nota1 for the second grid: runs strCdxD into tabCdxD of dasCdxD, binds
    ''' grdCdxD to its default view and shows any failure in a message box.
    ''' </summary>
    Private Sub Exhibir_Nota2()
        Try
            dasCdxD.Clear()
            cnnBDCdxD.ConnectionString = modstrcnnBDPdv
            cnnBDCdxD.Open()
            dapCdxD.SelectCommand = New SqlCommand(strCdxD, cnnBDCdxD)
            dapCdxD.Fill(dasCdxD, "tabCdxD")
            davCdxD = New DataView
            davCdxD = dasCdxD.Tables("tabCdxD").DefaultView
            grdCdxD.DataSource = davCdxD
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdxD.Dispose()
            cnnBDCdxD.Close()
            cnnBDCdxD.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the item whose PdvPlu_Cve equals strPluX and stores the trimmed text of ordinal
    ''' column 14 in mVecPlu. If reading that column fails, e.g. on DBNull, mVecPlu becomes 200 "0"
    ''' characters; if the query fails or finds no row, the empty outer Catch swallows it and
    ''' mVecPlu keeps its previous value.
    ''' </summary>
    Private Sub Leer_mVecPlu()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlu = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr(strPluX)
            cmdPlu = New SqlCommand(strPlu, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            ' The reader comes from cmdPlu; the command assigned to dapPlu is not executed here.
            darPlu = cmdPlu.ExecuteReader
            If darPlu.HasRows Then
                If darPlu.Read Then
                    Try
                        mVecPlu = darPlu.GetString(14).Trim
                    Catch ex As Exception
                        mVecPlu = StrDup(200, "0")
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdPlu.Dispose()
            dapPlu.Dispose()
            ' The Nothing check matters because Open or ExecuteReader can throw before any reader
            ' exists.
            If Not darPlu Is Nothing Then darPlu.Close()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the lines of grdCdxF from tabVwCdxF. Each row is unpacked into the shared variables
    ''' by Asignar_Valores1, turned into display strings and appended to davCdxF by Asignar_Grid1.
    ''' After the loop the note is totalled, strCan is emptied and bolNvoCdx is set True.
    ''' </summary>
    Private Sub Cargar_Nota1()
        For intI = 0 To davVwCdxF.Count - 1
            Try
                dr1 = dasVwCdxF.Tables("tabVwCdxF").Rows(intI)
            Catch ex As Exception
            End Try
            Asignar_Valores1()
            Asignar_ValoresString()
            ' A zero quantity leaves strCanX empty, and then the name gets a three-space indent,
            ' e.g. a name "X" with decCanX 0 is stored as "   X".
            If strCanX = "" Then
                strNomLX = "   " & strNomLX
            End If
            Asignar_Grid1()
        Next
        Calcular_TotalNota()
        strCan = ""
        bolNvoCdx = True
    End Sub
    ''' <summary>
    ''' Same loop as Cargar_Nota1 over tabVwCdxD, filling grdCdxD through Asignar_Valores2 and
    ''' Asignar_Grid2; it uses intK and dr2, leaving intI and dr1 as they were.
    ''' </summary>
    Private Sub Cargar_Nota2()
        For intK = 0 To davVwCdxD.Count - 1
            Try
                dr2 = dasVwCdxD.Tables("tabVwCdxD").Rows(intK)
            Catch ex As Exception
            End Try
            Asignar_Valores2()
            Asignar_ValoresString()
            If strCanX = "" Then
                strNomLX = "   " & strNomLX
            End If
            Asignar_Grid2()
        Next
        Calcular_TotalNota()
        strCan = ""
        bolNvoCdx = True
    End Sub
    ''' <summary>
    ''' Builds an UPDATE for the PdvCdx row whose PdvCdx_Con equals intPtrX, writing strNomLX as the
    ''' name and decUniX into both PdvCdx_Uni and PdvCdx_Sub, so the stored subtotal equals one unit
    ''' price whatever the quantity. The text is also copied to strDatos before Actualiza_datos
    ''' runs.
    ''' </summary>
    Private Sub Actualizar_PluTiempo()
        strCtaF = "UPDATE PdvCdx SET PdvCdx_NomL = " & PreparaStr(strNomLX) & " ,PdvCdx_Uni = " &
                  PreparaStr(decUniX) & " ,PdvCdx_Sub = " &
                  PreparaStr(decUniX) &
                  " WHERE PdvCdx_Con = " & PreparaStr(intPtrX)
        dapCtaF.UpdateCommand = New SqlCommand(strCtaF, cnnBDCtaF)
        strDatos = strCtaF
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Narrower variant that rewrites only PdvCdx_NomL for line intPtrX, leaving price and subtotal
    ''' as stored.
    ''' </summary>
    Private Sub Actualizar_PluTiempo2()
        strCtaD = "UPDATE PdvCdx SET PdvCdx_NomL = " & PreparaStr(strNomLX) &
                  " WHERE PdvCdx_Con = " & PreparaStr(intPtrX)
        dapCtaD.UpdateCommand = New SqlCommand(strCtaD, cnnBDCtaD)
        strDatos = strCtaD
        Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Turns the numeric line values into grid text, and a zero becomes an empty string rather than
    ''' "0". Quantity is shown without decimals and rounded, e.g. 2.6 shows as "3"; price and
    ''' extension keep two places, e.g. 12.5 shows as "12.50".
    ''' </summary>
    Private Sub Asignar_ValoresString()
        If decCanX = 0 Then
            strCanX = ""
        Else
            strCanX = Format(decCanX, "##0").ToString
        End If
        If decUniX = 0 Then
            strUniX = ""
        Else
            strUniX = Format(decUniX, "##0.00").ToString
        End If
        If decExtX = 0 Then
            strExtX = ""
        Else
            strExtX = Format(decExtX, "##0.00").ToString
        End If
    End Sub
    ''' <summary>
    ''' Appends one line to davCdxF from the shared variables set by Asignar_Valores1 and
    ''' Asignar_ValoresString. aCan, aUni and aExt get the raw numbers while aCan2, aUni2 and aExt2
    ''' get the formatted text; aImp is always blank and aTabPre always 1.
    ''' </summary>
    Private Sub Asignar_Grid1()
        ' This local dr1 hides the outer dr1 that Cargar_Nota1 sets, so the source row is read
        ' elsewhere and not written here.
        Dim dr1 As DataRowView
        ' Any error, such as a column missing from the view's table, is swallowed without a
        ' message.
        Try
            dr1 = davCdxF.AddNew
            dr1.BeginEdit()
            dr1("aPtr") = intPtrX
            dr1("aPlu") = strPluX
            dr1("aNomL") = strNomLX
            dr1("aCan") = decCanX
            dr1("aUni") = decUniX
            dr1("aExt") = decExtX
            dr1("aPos") = strPosX
            dr1("aAbr") = strMeaX
            dr1("aMeo") = strMeoX
            dr1("aLoc") = strLocX
            dr1("aNot") = strNotX
            dr1("aVod") = strVodX
            dr1("aHor") = strHorX
            dr1("aStaEnv") = strStaEnvX
            dr1("aNomC") = strNomCX
            dr1("aGteCanc") = strGteCX
            dr1("aHorCanc") = strHorCX
            dr1("aMod") = strModX
            dr1("aImp") = ""
            dr1("aCan2") = strCanX
            dr1("aUni2") = strUniX
            dr1("aExt2") = strExtX
            dr1("aMotCanc") = strMotCancX
            dr1("aReo") = strReoX
            dr1("aTabPre") = 1
            dr1("aVodImp") = strVodImp
            dr1("aCve") = intPtrC
            dr1.EndEdit()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same as Asignar_Grid1 but for davCdxD, and aCve is not written.
    ''' </summary>
    Private Sub Asignar_Grid2()
        Dim dr2 As DataRowView

        Try
            dr2 = davCdxD.AddNew
            dr2.BeginEdit()
            dr2("aPtr") = intPtrX
            dr2("aPlu") = strPluX
            dr2("aNomL") = strNomLX
            dr2("aCan") = decCanX
            dr2("aUni") = decUniX
            dr2("aExt") = decExtX
            dr2("aPos") = strPosX
            dr2("aAbr") = strMeaX
            dr2("aMeo") = strMeoX
            dr2("aLoc") = strLocX
            dr2("aNot") = strNotX
            dr2("aVod") = strVodX
            dr2("aHor") = strHorX
            dr2("aStaEnv") = strStaEnvX
            dr2("aNomC") = strNomCX
            dr2("aGteCanc") = strGteCX
            dr2("aHorCanc") = strHorCX
            dr2("aMod") = strModX
            dr2("aImp") = ""
            dr2("aCan2") = strCanX
            dr2("aUni2") = strUniX
            dr2("aExt2") = strExtX
            dr2("aMotCanc") = strMotCancX
            dr2("aReo") = strReoX
            dr2("aTabPre") = 1
            dr2("aVodImp") = strVodImp
            dr2.EndEdit()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the columns of the current source row dr1 into the shared variables. Each read has
    ''' its own Try, so a missing column, a DBNull or a failed conversion affects only that value,
    ''' which takes a default: "" or "." for most text, "1" for aLoc and aNot, "0" for aReo and
    ''' aVodImp, zero for numbers and Now for the date.
    ''' </summary>
    Private Sub Asignar_Valores1()
        Try
            intPtrC = dr1.Item("aCve")
        Catch ex As Exception
            intPtrC = 0
        End Try

        Try
            intPtrX = dr1.Item("aPtr")
        Catch ex As Exception
            intPtrX = 0
        End Try
        Try
            datFec = dr1.Item("aFec")
        Catch ex As Exception
            datFec = Now
        End Try
        Try
            strHorX = dr1.Item("aHor").Trim
        Catch ex As Exception
            strHorX = "."
        End Try
        Try
            strPluX = dr1.Item("aPlu")
        Catch ex As Exception
            strPluX = ""
        End Try
        Try
            ' Source and grid column names differ: the long and short names come from aNomPluL and
            ' aNomPluC, and further down aOrd feeds strMeoX and aMca feeds strMotCancX.
            strNomLX = dr1.Item("aNomPluL").Trim
        Catch ex As Exception
            strNomLX = ""
        End Try
        Try
            strNomCX = dr1.Item("aNomPluC").Trim
        Catch ex As Exception
            strNomCX = ""
        End Try
        Try
            strPosX = dr1.Item("aPos").Trim
        Catch ex As Exception
            strPosX = ""
        End Try
        Try
            strMeoX = dr1.Item("aOrd").Trim
        Catch ex As Exception
            strMeoX = ""
        End Try
        Try
            strMeaX = dr1.Item("aAbr").Trim
        Catch ex As Exception
            strMeaX = ""
        End Try
        Try
            strLocX = dr1.Item("aLoc").Trim
        Catch ex As Exception
            strLocX = "1"
        End Try
        Try
            strNotX = dr1.Item("aNot")
        Catch ex As Exception
            strNotX = "1"
        End Try
        Try
            strVodX = dr1.Item("aVod").Trim
        Catch ex As Exception
            strVodX = "."
        End Try
        Try
            strStaEnvX = dr1.Item("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try
        Try
            decCanX = dr1.Item("aCan")
        Catch ex As Exception
            decCanX = 0.0
        End Try
        Try
            decUniX = dr1.Item("aUni")
        Catch ex As Exception
            decUniX = 0.0
        End Try
        Try
            decPre1 = dr1.Item("aPre1")
        Catch ex As Exception
            decPre1 = 0.0
        End Try
        Try
            decPre2 = dr1.Item("aPre2")
        Catch ex As Exception
            decPre2 = 0.0
        End Try
        Try
            decPre3 = dr1.Item("aPre3")
        Catch ex As Exception
            decPre3 = 0.0
        End Try
        ' The extension is computed, not read: with aCan 2 and aUni 15.50, decExtX is 31.00; if
        ' either read failed, it is 0.
        decExtX = decCanX * decUniX
        Try
            strModX = dr1.Item("aMod")
        Catch ex As Exception
            strModX = ""
        End Try
        Try
            strGteCX = dr1.Item("aGteCanc")
        Catch ex As Exception
            strGteCX = "."
        End Try
        Try
            strHorCX = dr1.Item("aHorCanc")
        Catch ex As Exception
            strHorCX = "."
        End Try
        Try
            strMotCancX = dr1.Item("aMca")
        Catch ex As Exception
            strMotCancX = "."
        End Try
        Try
            strReoX = dr1.Item("aReo")
        Catch ex As Exception
            strReoX = "0"
        End Try
        Try
            mVecPlu = dr1.Item("aVec")
        Catch ex As Exception
            ' Same 200-zero fallback that Leer_mVecPlu uses when its column cannot be read.
            mVecPlu = StrDup(200, "0")
        End Try
        Try
            strVodImp = dr1.Item("aVodImp")
        Catch ex As Exception
            strVodImp = "0"
        End Try
    End Sub
End Class
