' Regroups the order lines held in the davCdx view by copying them into davCdxT and then back into
' davCdx, and also refreshes note button images and hides unused note buttons. Comanda_Nota copies
' the rows sorted by aNot and calls Registrar_Corte before each new note group. Agregar_Plus
' copies rows that have an aPlu and adds one extra row for each three-character code found in
' strVecImp. Both copy through Registrar_NuevoCardex and Registrar_NuevoCardexAdi, which read the
' shared loop index intT and the shared strImpX rather than taking parameters. Reasignar_Cdx then
' copies whatever davCdxT holds back into davCdx and assigns it to mdavCdx.
Imports System.Data.OleDb
Partial Public Class frmPos_Ordenar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses one of the nine buttons btnN1 to btnN9 from mNota "1" to "9"; any other value
    ''' changes nothing. The path is the first two characters of CurDir() plus a fixed folder and
    ''' "&lt;n&gt;bco.png", so a current directory of "D:\Pos" with mNota "3" gives "D:" followed by
    ''' the folder and "3bco.png".
    ''' </summary>
    Private Sub Inicializar_Boton()
        Select Case mNota
            Case "1"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\1bco.png"
                ' The old image is disposed before the new one is assigned, because Image.FromFile
                ' keeps its file open for as long as the image lives.
                If btnN1.BackgroundImage IsNot Nothing Then btnN1.BackgroundImage.Dispose()
                Try
                    btnN1.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    ' If the file is missing or cannot be read, the button ends up with no image
                    ' instead of keeping the image that was just disposed.
                    btnN1.BackgroundImage = Nothing
                End Try
            Case "2"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\2bco.png"
                If btnN2.BackgroundImage IsNot Nothing Then btnN2.BackgroundImage.Dispose()
                Try
                    btnN2.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    btnN2.BackgroundImage = Nothing
                End Try
            Case "3"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\3bco.png"
                If btnN3.BackgroundImage IsNot Nothing Then btnN3.BackgroundImage.Dispose()
                Try
                    btnN3.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    btnN3.BackgroundImage = Nothing
                End Try
            Case "4"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\4bco.png"
                If btnN4.BackgroundImage IsNot Nothing Then btnN4.BackgroundImage.Dispose()
                Try
                    btnN4.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    btnN4.BackgroundImage = Nothing
                End Try
            Case "5"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\5bco.png"
                If btnN5.BackgroundImage IsNot Nothing Then btnN5.BackgroundImage.Dispose()
                Try
                    btnN5.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    btnN5.BackgroundImage = Nothing
                End Try
            Case "6"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\6bco.png"
                If btnN6.BackgroundImage IsNot Nothing Then btnN6.BackgroundImage.Dispose()
                Try
                    btnN6.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    btnN6.BackgroundImage = Nothing
                End Try
            Case "7"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\7bco.png"
                If btnN7.BackgroundImage IsNot Nothing Then btnN7.BackgroundImage.Dispose()
                Try
                    btnN7.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    btnN7.BackgroundImage = Nothing
                End Try
            Case "8"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\8bco.png"
                If btnN8.BackgroundImage IsNot Nothing Then btnN8.BackgroundImage.Dispose()
                Try
                    btnN8.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    btnN8.BackgroundImage = Nothing
                End Try
            Case "9"
                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\9bco.png"
                If btnN9.BackgroundImage IsNot Nothing Then btnN9.BackgroundImage.Dispose()
                Try
                    btnN9.BackgroundImage = Image.FromFile(strImg)
                Catch eX As Exception
                    btnN9.BackgroundImage = Nothing
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Hides each btnNota entry from Val(mNot) + 1 up to 9. For example, mNot "3" starts at 4 and
    ''' hides 4 through 9. An empty or non-numeric mNot gives Val 0, so 1 through 9 are hidden, and
    ''' "9" or higher hides none.
    ''' </summary>
    Private Sub InHabilitar_NotasSep()
        intJJ = Val(mNot) + 1
        Do While intJJ <= 9
            btnNota(intJJ).Visible = False
            intJJ += 1
        Loop
    End Sub

    ''' <summary>
    ''' Copies every davCdx row into davCdxT in aNot order and calls Registrar_Corte before the
    ''' first row of each note. For example, notes 2, 1, 2 are sorted to 1, 2, 2 and produce: cut,
    ''' row, cut, row, row.
    ''' </summary>
    Private Sub Comanda_Nota()
        strNotAnt = ""
        strNotaX = ""
        ' Setting Sort reorders davCdx itself. Grouping relies on equal notes being adjacent, and
        ' every later pass over davCdx sees this order.
        davCdx.Sort = "aNot"
        For intT = 0 To davCdx.Count - 1
            strNotaX = davCdx(intT)("aNot")
            ' An empty strNotAnt marks the first row. A row whose own aNot is empty leaves
            ' strNotAnt empty, so the row after it is handled as a new group again.
            If strNotAnt = "" Then '   Ind. Primer registro.
                Registrar_Corte()
                Registrar_NuevoCardex()
                strNotAnt = strNotaX
            Else
                If (strNotAnt <> strNotaX) Then ' <> Ind. Nueva nota
                    Registrar_Corte()
                    Registrar_NuevoCardex()
                    strNotAnt = strNotaX
                Else ' == Ind. Misma nota.
                    Registrar_NuevoCardex()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Leer_vwNot runs first; then each davCdx row with an aPlu is copied once, followed by one
    ''' extra row per code found for it. Rows are visited by index intT, which Registrar_NuevoCardex
    ''' and Registrar_NuevoCardexAdi read to find the source row.
    ''' </summary>
    Private Sub Agregar_Plus()
        Leer_vwNot()
        For intT = 0 To davCdx.Count - 1
            Try
                strCvePlu = davCdx(intT)("aPlu")
            Catch ex As Exception
                strCvePlu = ""
            End Try

            ' Rows with an empty aPlu, or where reading aPlu fails, are not copied to davCdxT at
            ' all.
            If strCvePlu <> "" Then
                Registrar_NuevoCardex()

                Try
                    strCvePos = davCdx(intT)("aPos")
                Catch ex As Exception
                    strCvePos = ""
                End Try
                ' The lookup key joins aPos and aPlu. For example, aPos "01" and aPlu "123" give
                ' "01123", which is matched against aCve in davRef.
                strPosPlu = strCvePos & strCvePlu

                ' With aMod "0", the codes are looked up in davRef; with "1", they are read from
                ' strVecImp as it already stands. Any other aMod adds only the plain copy made
                ' above.
                Select Case davCdx(intT)("aMod")
                    Case "0"
                        ' Fifty blanks act as the "not found" value. If no davRef row matches, or
                        ' the match has an unreadable aVecImp, no extra rows are added.
                        strVecImp = StrDup(50, " ")
                        For intJ = 0 To davRef.Count - 1
                            If strPosPlu = davRef(intJ)("aCve") Then
                                Try
                                    strVecImp = davRef(intJ)("aVecImp")
                                Catch ex As Exception
                                    strVecImp = StrDup(50, " ")
                                End Try
                                ' Only the first davRef row whose aCve matches is used.
                                Exit For
                            End If
                        Next
                        If strVecImp <> StrDup(50, " ") Then
                            ' strVecImp holds up to five slots of five characters, each beginning
                            ' with a three-character code. Slot 1 is read from characters 1-3,
                            ' slot 2 from 6-8, and slot 5 from 21-23.
                            For intIm = 1 To 5
                                Try
                                    strImpX = Mid(strVecImp, 5 * (intIm - 1) + 1, 3)
                                Catch ex As Exception
                                    strImpX = ""
                                End Try
                                ' The first all-blank code ends the scan, so any codes after a
                                ' blank slot are ignored.
                                If strImpX <> "   " Then
                                    Registrar_NuevoCardexAdi()
                                Else
                                    Exit For
                                End If
                            Next
                        End If
                    Case "1"
                        ' No lookup happens on this branch; slots are cut from whatever strVecImp
                        ' holds from earlier work in this method.
                        For intIm = 1 To 5
                            Try
                                strImpX = Mid(strVecImp, 5 * (intIm - 1) + 1, 3)
                            Catch ex As Exception
                                strImpX = ""
                            End Try
                            If strImpX <> "   " Then
                                Registrar_NuevoCardexAdi()
                            Else
                                Exit For
                            End If
                        Next
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends to davCdxT a field-by-field copy of davCdx(intT), so the caller must set the shared
    ''' intT to the source row first. Any failure, such as a missing column, is caught and ignored,
    ''' and the caller goes on with its loop.
    ''' </summary>
    Private Sub Registrar_NuevoCardex()
        Try
            With davCdxT.AddNew
                ' AddNew gives a pending DataRowView, and EndEdit below commits it to the view's
                ' table.
                .BeginEdit()

                .Item("aCan2") = davCdx(intT)("aCan2")
                .Item("aNomL") = davCdx(intT)("aNomL")
                .Item("aExt2") = davCdx(intT)("aExt2")
                .Item("aStaEnv") = davCdx(intT)("aStaEnv")
                .Item("aHor") = davCdx(intT)("aHor")
                .Item("aPlu") = davCdx(intT)("aPlu")
                .Item("aVod") = davCdx(intT)("aVod")
                .Item("aMotCanc") = davCdx(intT)("aMotCanc")
                .Item("aGteCanc") = davCdx(intT)("aGteCanc")
                .Item("aHorCanc") = davCdx(intT)("aHorCanc")
                .Item("aUni2") = davCdx(intT)("aUni2")
                .Item("aNot") = davCdx(intT)("aNot")
                .Item("aLoc") = davCdx(intT)("aLoc")
                .Item("aPos") = davCdx(intT)("aPos")
                .Item("aAbr") = davCdx(intT)("aAbr")
                .Item("aMeo") = davCdx(intT)("aMeo")
                .Item("aPtr") = davCdx(intT)("aPtr")
                .Item("aCan") = davCdx(intT)("aCan")
                .Item("aUni") = davCdx(intT)("aUni")
                .Item("aExt") = davCdx(intT)("aExt")
                .Item("aNomC") = davCdx(intT)("aNomC")
                .Item("aDls") = davCdx(intT)("aDls")
                .Item("aMod") = davCdx(intT)("aMod")
                .Item("aImp") = davCdx(intT)("aImp")
                .Item("aNomImp") = davCdx(intT)("aNomImp")
                .Item("aStaMod") = davCdx(intT)("aStaMod")
                .Item("aReo") = davCdx(intT)("aReo")
                .Item("aTabPre") = davCdx(intT)("aTabPre")
                .Item("aVec") = davCdx(intT)("aVec")
                .Item("aVodImp") = davCdx(intT)("aVodImp")
                .Item("aPro") = davCdx(intT)("aPro")
                .Item("aSku") = davCdx(intT)("aSku")
                .Item("aNumVen") = davCdx(intT)("aNumVen")
                .Item("aBono") = davCdx(intT)("aBono")
                .Item("aImp2") = davCdx(intT)("aImp2")
                .Item("aCve") = davCdx(intT)("aCve")
                .Item("aIva2") = davCdx(intT)("aIva2") '20140527 
                .Item("aTabIva") = davCdx(intT)("aTabIva") '20140606 

                .EndEdit()

            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same copy as Registrar_NuevoCardex, except that aImp takes the single code in
    ''' strImpX and aImp2 is cleared. Each extra row therefore carries exactly one code from
    ''' strVecImp, and the caller must set strImpX and intT before calling.
    ''' </summary>
    Private Sub Registrar_NuevoCardexAdi()
        Try
            With davCdxT.AddNew
                .BeginEdit()

                .Item("aCan2") = davCdx(intT)("aCan2")
                .Item("aNomL") = davCdx(intT)("aNomL")
                .Item("aExt2") = davCdx(intT)("aExt2")
                .Item("aStaEnv") = davCdx(intT)("aStaEnv")
                .Item("aHor") = davCdx(intT)("aHor")
                .Item("aPlu") = davCdx(intT)("aPlu")
                .Item("aVod") = davCdx(intT)("aVod")
                .Item("aMotCanc") = davCdx(intT)("aMotCanc")
                .Item("aGteCanc") = davCdx(intT)("aGteCanc")
                .Item("aHorCanc") = davCdx(intT)("aHorCanc")
                .Item("aUni2") = davCdx(intT)("aUni2")
                .Item("aNot") = davCdx(intT)("aNot")
                .Item("aLoc") = davCdx(intT)("aLoc")
                .Item("aPos") = davCdx(intT)("aPos")
                .Item("aAbr") = davCdx(intT)("aAbr")
                .Item("aMeo") = davCdx(intT)("aMeo")
                .Item("aPtr") = davCdx(intT)("aPtr")
                .Item("aCan") = davCdx(intT)("aCan")
                .Item("aUni") = davCdx(intT)("aUni")
                .Item("aExt") = davCdx(intT)("aExt")
                .Item("aNomC") = davCdx(intT)("aNomC")
                .Item("aDls") = davCdx(intT)("aDls")
                .Item("aMod") = davCdx(intT)("aMod")
                ' The code comes from the current slot cut by Agregar_Plus, not from the source
                ' row.
                .Item("aImp") = strImpX
                .Item("aNomImp") = davCdx(intT)("aNomImp")
                .Item("aStaMod") = davCdx(intT)("aStaMod")
                .Item("aReo") = davCdx(intT)("aReo")
                .Item("aTabPre") = davCdx(intT)("aTabPre")
                .Item("aVec") = davCdx(intT)("aVec")
                .Item("aVodImp") = davCdx(intT)("aVodImp")
                .Item("aPro") = davCdx(intT)("aPro")
                .Item("aSku") = davCdx(intT)("aSku")
                .Item("aNumVen") = davCdx(intT)("aNumVen")
                .Item("aBono") = davCdx(intT)("aBono")
                .Item("aImp2") = ""
                .Item("aCve") = davCdx(intT)("aCve")
                .Item("aIva2") = davCdx(intT)("aIva2") '20140527
                .Item("aTabIva") = davCdx(intT)("aTabIva") '20140606 

                .EndEdit()
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Calls Inicializar_VistaNota, then copies every row of davCdxT into davCdx field by field and
    ''' finally assigns davCdx to mdavCdx. Because it reads davCdxT, it reflects what Comanda_Nota
    ''' or Agregar_Plus put there beforehand.
    ''' </summary>
    Private Sub Reasignar_Cdx()
        Inicializar_VistaNota()
        ' Here intT indexes davCdxT, not davCdx, so this loop also overwrites the shared index
        ' used by the copy routines.
        For intT = 0 To davCdxT.Count - 1
            Try
                With davCdx.AddNew
                    .BeginEdit()

                    .Item("aCan2") = davCdxT(intT)("aCan2")
                    .Item("aNomL") = davCdxT(intT)("aNomL")
                    .Item("aExt2") = davCdxT(intT)("aExt2")
                    .Item("aStaEnv") = davCdxT(intT)("aStaEnv")
                    .Item("aHor") = davCdxT(intT)("aHor")
                    .Item("aPlu") = davCdxT(intT)("aPlu")
                    .Item("aVod") = davCdxT(intT)("aVod")
                    .Item("aMotCanc") = davCdxT(intT)("aMotCanc")
                    .Item("aGteCanc") = davCdxT(intT)("aGteCanc")
                    .Item("aHorCanc") = davCdxT(intT)("aHorCanc")
                    .Item("aUni2") = davCdxT(intT)("aUni2")
                    .Item("aNot") = davCdxT(intT)("aNot")
                    .Item("aLoc") = davCdxT(intT)("aLoc")
                    .Item("aPos") = davCdxT(intT)("aPos")
                    .Item("aAbr") = davCdxT(intT)("aAbr")
                    .Item("aMeo") = davCdxT(intT)("aMeo")
                    .Item("aPtr") = davCdxT(intT)("aPtr")
                    .Item("aCan") = davCdxT(intT)("aCan")
                    .Item("aUni") = davCdxT(intT)("aUni")
                    .Item("aExt") = davCdxT(intT)("aExt")
                    .Item("aNomC") = davCdxT(intT)("aNomC")
                    .Item("aDls") = davCdxT(intT)("aDls")
                    .Item("aMod") = davCdxT(intT)("aMod")
                    .Item("aImp") = davCdxT(intT)("aImp")
                    .Item("aNomImp") = davCdxT(intT)("aNomImp")
                    .Item("aStaMod") = davCdxT(intT)("aStaMod")
                    .Item("aReo") = davCdxT(intT)("aReo")
                    .Item("aTabPre") = davCdxT(intT)("aTabPre")
                    .Item("aVec") = davCdxT(intT)("aVec")
                    .Item("aVodImp") = davCdxT(intT)("aVodImp")
                    .Item("aPro") = davCdxT(intT)("aPro")
                    .Item("aSku") = davCdxT(intT)("aSku")
                    .Item("aNumVen") = davCdxT(intT)("aNumVen")
                    .Item("aBono") = davCdxT(intT)("aBono")
                    .Item("aImp2") = davCdxT(intT)("aImp2")
                    .Item("aCve") = davCdxT(intT)("aCve")
                    .Item("aIva2") = davCdxT(intT)("aIva2") '20140527
                    .Item("aTabIva") = davCdxT(intT)("aTabIva") '20140606

                    .EndEdit()

                End With
            Catch ex As Exception

            End Try
        Next
        ' mdavCdx is assigned only after all rows have been added.
        mdavCdx = davCdx
    End Sub

End Class
