' Copies one line item's values into form-level variables shared with the rest of frmPos_Ordenar,
' taking them from one of three sources: the current dr3 record, row intI of grdCdx (plus davCdx),
' or the selected row of grdCdx2 through davCdx2. Each field is read inside its own Try, so a
' missing column, a DBNull or a failed conversion leaves only that field at a fixed default
' instead of aborting the load. Asignar_ValoresString then turns the loaded amounts into display
' text. A loader must run before it, because it reads decCanX, decUniX and decExtX and may then
' overwrite decCanX.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Management
Imports System.Data
Imports System.Security.Cryptography
Imports System.Web.HttpUtility
Imports System.Xml 'Libreria para trabajar con XML
Imports System.Net.Security
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel.Design
Imports System.Net.Mail
Imports ZXing 'Libreria de Codigo QR
Imports ZXing.Common 'Libreria de Codigo QR

Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the record dr3 currently points at, so dr3 must already be positioned on a row before
    ''' this is called.
    ''' </summary>
    Private Sub Asignar_ValoresPag()

        Try
            ' Defaults differ per field: numbers fall back to 0 (quantity to 1), location and note
            ' to "1", and time and cancellation fields to ".".
            intPtrX = dr3("aCon")
        Catch ex As Exception
            intPtrX = 0
        End Try

        Try
            strStaEnvX = dr3("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            datFec = dr3("aFec")
        Catch ex As Exception
            datFec = Now
        End Try

        Try
            strHorX = dr3("aHor").Trim
        Catch ex As Exception
            strHorX = "."
        End Try

        Try
            strPluX = dr3("aPlu")
        Catch ex As Exception
            strPluX = ""
        End Try

        Try
            strNomLX = dr3("aNomL").TrimEnd
        Catch ex As Exception
            strNomLX = ""
        End Try

        Try
            strNomCX = dr3("aNomC").Trim
        Catch ex As Exception
            strNomCX = ""
        End Try

        Try
            strPosX = dr3("aPos").Trim
        Catch ex As Exception
            strPosX = ""
        End Try

        Try
            strMeoX = dr3("aOrd").trim
        Catch ex As Exception
            strMeoX = ""
        End Try

        Try
            strMeaX = dr3("aAbr").trim
        Catch ex As Exception
            strMeaX = ""
        End Try

        Try
            strLocX = dr3("aLoc").Trim
        Catch ex As Exception
            strLocX = "1"
        End Try

        Try
            strNotX = dr3("aNot")
        Catch ex As Exception
            strNotX = "1"
        End Try

        Try
            strVodX = dr3("aVod").Trim
        Catch ex As Exception
            strVodX = "."
        End Try

        Try
            decCanX = dr3("aCan")
        Catch ex As Exception
            decCanX = 1
        End Try

        Try
            decUniX = dr3("aImp")
        Catch ex As Exception
            decUniX = 0
        End Try

        ' The extension is quantity times amount. For example, 2 × 15.50 = 31.00 becomes -31.00
        ' unless the PLU starts with "929", which keeps its sign. strPluX is not trimmed here, so
        ' leading spaces would make the prefix test fail.
        decExtX = decCanX * decUniX

        If Mid(strPluX, 1, 3) = "929" Then
            decExtX = decExtX
        Else
            decExtX = -1 * decExtX
        End If


        ' strPago is the signed extension as text, for example -31 gives "-31.00".
        strPago = Format(decExtX, "##0.00").ToString

        Try
            strGteCX = dr3("aGteCanc")
        Catch ex As Exception
            strGteCX = "."
        End Try

        Try
            strHorCX = dr3("aHorCanc")
        Catch ex As Exception
            strHorCX = "."
        End Try


        Try
            decPro = dr3("aPro")
        Catch ex As Exception
            decPro = 0
        End Try


        ' These flags are only ever set to True here, so they stay set across calls until other
        ' code clears them. A "943" PLU sets both bol94 and bol943, since it also starts with
        ' "94".
        If Mid(strPluX, 1, 2) = "94" Then
            bol94 = True
        End If

        If Mid(strPluX, 1, 3) = "943" Then
            bol943 = True
        End If

        If Mid(strPluX, 1, 3) = "929" Then
            bol929 = True
            ' Keeps the PLU of the most recent "929" item loaded.
            strPlu929 = strPluX
        End If

    End Sub


    ''' <summary>
    ''' Reads row intI of grdCdx. If intI is not a valid row index, every read falls back to its
    ''' default.
    ''' </summary>
    Private Sub Asignar_ValoresNota()

        Try
            intPtrX = grdCdx.Rows(intI).Cells("Ptr").Value
        Catch ex As Exception
            intPtrX = 0
        End Try

        Try
            ' Going through CDec stores the PLU as numeric text, so "0123" becomes "123". A blank
            ' or non-numeric cell throws and gives "".
            strPluX = CDec(grdCdx.Rows(intI).Cells("Plu").Value)
        Catch ex As Exception
            strPluX = ""
        End Try

        Try
            strNomLX = grdCdx.Rows(intI).Cells("NomL").Value
        Catch ex As Exception
            strNomLX = ""
        End Try

        Try
            strNomCX = grdCdx.Rows(intI).Cells("NomCx").Value
        Catch ex As Exception
            strNomCX = ""
        End Try

        Try
            strPosX = grdCdx.Rows(intI).Cells("Pos").Value
        Catch ex As Exception
            strPosX = ""
        End Try

        Try
            strMeaX = grdCdx.Rows(intI).Cells("Abr").Value
        Catch ex As Exception
            strMeaX = ""
        End Try

        Try
            strMeoX = grdCdx.Rows(intI).Cells("Meo").Value
        Catch ex As Exception
            strMeoX = ""
        End Try

        Try
            strLocX = grdCdx.Rows(intI).Cells("Loc").Value
        Catch ex As Exception
            strLocX = "1"
        End Try

        Try
            strNotX = grdCdx.Rows(intI).Cells("Nota").Value
        Catch ex As Exception
            strNotX = "1"
        End Try

        Try
            strVodX = grdCdx.Rows(intI).Cells("Vod").Value
        Catch ex As Exception
            strVodX = "."
        End Try

        Try
            strStaEnvX = grdCdx.Rows(intI).Cells("StaEnv").Value
        Catch ex As Exception
            strStaEnvX = ""
        End Try


        ' This replaces the value just read from the grid, so davCdx row intI must line up with
        ' grid row intI. If this read fails, strStaEnvX ends up "" whatever the grid held.
        Try
            strStaEnvX = davCdx.Item(intI).Item("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            strModX = grdCdx.Rows(intI).Cells("Modx").Value
        Catch ex As Exception
            strModX = ""
        End Try


        Try
            decCanX = grdCdx.Rows(intI).Cells("Canx").Value
        Catch ex As Exception
            decCanX = 0
        End Try

        ' Rows with Modx = "1" and PLU 88990 carry no quantity. Otherwise a zero quantity falls
        ' back to the leading number of the long name, for example "3 REFRESCO" gives 3. A
        ' non-numeric first word or an empty name fails the conversion and gives 0.
        If strModX = "1" Or strPluX = "88990" Then
            decCanX = 0
        Else
            If decCanX = 0 Then
                Dim vecNom() As String
                vecNom = Split(strNomLX.Trim, " ")
                Try
                    decCanX = vecNom(0).Trim
                Catch ex As Exception
                    decCanX = 0
                End Try
            End If
        End If

        Try
            decUniX = grdCdx.Rows(intI).Cells("Uni2").Value
        Catch ex As Exception
            decUniX = 0
        End Try

        Try
            decExtX = grdCdx.Rows(intI).Cells("Ext2").Value
        Catch ex As Exception
            decExtX = 0
        End Try

        Try
            strGteCX = grdCdx.Rows(intI).Cells("GteCanc").Value
        Catch ex As Exception
            strGteCX = "."
        End Try

        Try
            strHorCX = grdCdx.Rows(intI).Cells("HorCanc").Value
        Catch ex As Exception
            strHorCX = "."
        End Try

        Try
            mMotCanc = grdCdx.Rows(intI).Cells("MotCanc").Value
        Catch ex As Exception
            mMotCanc = "."
        End Try

        Try
            strStaMod = grdCdx.Rows(intI).Cells("StaModx").Value
        Catch ex As Exception
            strStaMod = ""
        End Try

        Try
            strCveSku = grdCdx.Rows(intI).Cells("Sku").Value
        Catch ex As Exception
            strCveSku = ""
        End Try

        Try
            strNumVen = grdCdx.Rows(intI).Cells("NumVen").Value
        Catch ex As Exception
            strNumVen = ""
        End Try

        Try
            decBono = grdCdx.Rows(intI).Cells("Bono").Value
        Catch ex As Exception
            decBono = 0
        End Try

        Try
            decIvaX = grdCdx.Rows(intI).Cells("Iva").Value
        Catch ex As Exception
            decIvaX = 0
        End Try

        ' A "V" value in strVodX clears decIvaX.
        If strVodX = "V" Then
            decIvaX = 0
        End If

        Try
            strTabIva = grdCdx.Rows(intI).Cells("TabIva").Value
        Catch ex As Exception
            strTabIva = "0"
        End Try

        '**********************

        Try
            strVecPlu = grdCdx.Rows(intI).Cells("Vec").Value
        Catch ex As Exception
            ' A 200-character run of "0" stands in when the Vec cell can't be read, so the
            ' positional read below still has text to cut from.
            strVecPlu = StrDup(200, "0")
        End Try

        Try
            ' The two characters at positions 99–100 of the vector become strTabIeps; with the
            ' default vector that is "00".
            strTabIeps = Mid(strVecPlu, 99, 2)
        Catch ex As Exception
            strTabIeps = "00"
        End Try


    End Sub

    ''' <summary>
    ''' Builds display strings from the numbers a loader has just set.
    ''' </summary>
    Private Sub Asignar_ValoresString()

        ' The quantity shows blank when it is zero or when character 10 of mVecPlu is "1".
        ' Otherwise it is formatted as a whole number, for example 3 gives "3".
        If decCanX = 0 Then
            strCanX = ""
        Else
            If Mid(mVecPlu, 10, 1) = "1" Then
                strCanX = ""
            Else
                strCanX = Format(decCanX, "##0").ToString
            End If
        End If

        ' This runs after strCanX is built, so the displayed quantity keeps the earlier value
        ' while decCanX becomes mdecImp for later code.
        If Mid(strVecSku, 2, 1) = "1" Then
            decCanX = mdecImp
        End If

        If Mid(mVecPlu, 10, 1) = "1" Then
            decCanX = mdecImp
        End If

        ' Zero shows as blank rather than "0.00"; otherwise the format gives two decimals, for
        ' example 12.5 gives "12.50" and -31 gives "-31.00".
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
    ''' Reads the selected row of grdCdx2 through davCdx2 by CurrentRowIndex, so the view's order
    ''' must match the rows shown in the grid.
    ''' </summary>
    Private Sub Asignar_ValoresPago()

        Try
            ' The PLU is trimmed here, unlike in Asignar_ValoresPag, so the "929" prefix test
            ' below ignores leading spaces.
            strPluX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPlu").Trim
        Catch ex As Exception
            strPluX = ""
        End Try

        Try
            strNomLX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNomL").TrimEnd
        Catch ex As Exception
            strNomLX = ""
        End Try

        Try
            strNomCX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNomC").Trim
        Catch ex As Exception
            strNomCX = ""
        End Try

        Try
            strPosX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPos")
        Catch ex As Exception
            strPosX = ""
        End Try

        Try
            strMeoX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aMeo")
        Catch ex As Exception
            strMeoX = ""
        End Try

        Try
            strLocX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aLoc")
        Catch ex As Exception
            strLocX = "1"
        End Try

        Try
            strNotX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNot").ToString
        Catch ex As Exception
            strNotX = "1"
        End Try

        Try
            strStaEnvX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aStaEnv")
        Catch ex As Exception
            strStaEnvX = ""
        End Try

        Try
            decUniX = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aUni")
        Catch ex As Exception
            decUniX = 0
        End Try

        ' Uses the same sign rule as Asignar_ValoresPag, but on the unit amount: 20 becomes -20
        ' unless the PLU starts with "929". decExtX is left untouched here.
        If Mid(strPluX, 1, 3) = "929" Then
            decUniX = decUniX
        Else
            decUniX = -1 * decUniX
        End If

        Try
            decPro = davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aPro")
        Catch ex As Exception
            decPro = 0
        End Try


    End Sub

End Class
