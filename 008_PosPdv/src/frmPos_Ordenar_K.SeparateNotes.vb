' Partial form code for the numbered note buttons and for copying order rows into the davCdxT
' view. Clicking a note button first makes Inicializar_Boton restore the previously selected
' button to its plain image, based on the old mNota. It then stores the new note in mNota, loads
' that button's highlighted image and returns focus to txtSku. Comanda_Nota walks davCdx grouped
' by aNot and calls Registrar_Corte at each change of note before copying the row. Agregar_Plus
' copies rows that carry a PLU and adds one extra row per code found in a print vector. Both copy
' helpers read the source row through the shared field intT, so callers must set intT before
' calling them.
Partial Public Class frmPos_Ordenar_K
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The file is copied into a new Bitmap inside Using, so the file handle is released once the
    ''' copy exists. The old image is kept in imgAnt and disposed only after the new one is
    ''' assigned, so the button never shows a disposed image. If loading fails, the button is left
    ''' with no image.
    ''' </summary>
    Private Sub btnN8_Click(sender As System.Object, e As System.EventArgs) Handles btnN8.Click

        ' This must run before mNota is overwritten, because Inicializar_Boton uses the previous
        ' value to pick which button to reset.
        Inicializar_Boton()

        mNota = "8"
        ' The first two characters of the current directory give the drive, e.g. "D:" from
        ' "D:\Pos\Bin", so images are read from the drive the process runs from.
        strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "8" & ".png"
        Dim imgAnt As Image = btnN8.BackgroundImage
        Try
            Using imgArc As Image = Image.FromFile(strImg)
                btnN8.BackgroundImage = New Bitmap(imgArc)
            End Using
        Catch ex As Exception
            btnN8.BackgroundImage = Nothing
        End Try
        If imgAnt IsNot Nothing Then imgAnt.Dispose()

        ' Returning focus to the SKU box means the next entry after choosing a note goes straight
        ' to that box.
        Me.ActiveControl = txtSku
        txtSku.Focus()

    End Sub

    ''' <summary>
    ''' Unlike btnN8, the current image is disposed first and the result of Image.FromFile is
    ''' assigned directly. An image loaded this way keeps its source file open for as long as the
    ''' image is in use.
    ''' </summary>
    Private Sub btnN9_Click(sender As System.Object, e As System.EventArgs) Handles btnN9.Click

        Inicializar_Boton()

        mNota = "9"
        strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "9" & ".png"
        If btnN9.BackgroundImage IsNot Nothing Then btnN9.BackgroundImage.Dispose()
        Try
            btnN9.BackgroundImage = Image.FromFile(strImg)
        Catch ex As Exception
            btnN9.BackgroundImage = Nothing
        End Try

        Me.ActiveControl = txtSku
        txtSku.Focus()

    End Sub


    Private Sub btnConNotSep_Click(sender As System.Object, e As System.EventArgs) Handles btnConNotSep.Click


        ' The wait cursor is set before the dialog opens and restored only after the modal dialog
        ' has closed and been disposed.
        Cursor.Current = Cursors.WaitCursor

        ' The flag is cleared every time, before the dialog is shown.
        mBolCobNS = False

        Dim dlgSepNot As New frmPos_SepararNotas2()
        dlgSepNot.ShowDialog()
        dlgSepNot.Dispose()

        Cursor.Current = Cursors.Default

        Me.ActiveControl = txtSku
        txtSku.Focus()


    End Sub

    ''' <summary>
    ''' Only the button matching the previous mNota is reset, to its "bco" image. If mNota is empty
    ''' or outside "1" to "9", nothing changes. Each case disposes the old image before loading, and
    ''' on failure leaves the button with no image. strImg is overwritten here, and the calling
    ''' handler then sets it again.
    ''' </summary>
    Private Sub Inicializar_Boton()

        Select Case mNota

            Case "1"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "1bco" & ".png"
                If btnN1.BackgroundImage IsNot Nothing Then btnN1.BackgroundImage.Dispose()
                Try
                    btnN1.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN1.BackgroundImage = Nothing
                End Try

            Case "2"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "2bco" & ".png"
                If btnN2.BackgroundImage IsNot Nothing Then btnN2.BackgroundImage.Dispose()
                Try
                    btnN2.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN2.BackgroundImage = Nothing
                End Try

            Case "3"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "3bco" & ".png"
                If btnN3.BackgroundImage IsNot Nothing Then btnN3.BackgroundImage.Dispose()
                Try
                    btnN3.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN3.BackgroundImage = Nothing
                End Try

            Case "4"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "4bco" & ".png"
                If btnN4.BackgroundImage IsNot Nothing Then btnN4.BackgroundImage.Dispose()
                Try
                    btnN4.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN4.BackgroundImage = Nothing
                End Try

            Case "5"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "5bco" & ".png"
                If btnN5.BackgroundImage IsNot Nothing Then btnN5.BackgroundImage.Dispose()
                Try
                    btnN5.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN5.BackgroundImage = Nothing
                End Try

            Case "6"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "6bco" & ".png"
                If btnN6.BackgroundImage IsNot Nothing Then btnN6.BackgroundImage.Dispose()
                Try
                    btnN6.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN6.BackgroundImage = Nothing
                End Try

            Case "7"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "7bco" & ".png"
                If btnN7.BackgroundImage IsNot Nothing Then btnN7.BackgroundImage.Dispose()
                Try
                    btnN7.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN7.BackgroundImage = Nothing
                End Try

            Case "8"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "8bco" & ".png"
                If btnN8.BackgroundImage IsNot Nothing Then btnN8.BackgroundImage.Dispose()
                Try
                    btnN8.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN8.BackgroundImage = Nothing
                End Try

            Case "9"

                strImg = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\BaseSistema\" & "9bco" & ".png"
                If btnN9.BackgroundImage IsNot Nothing Then btnN9.BackgroundImage.Dispose()
                Try
                    btnN9.BackgroundImage = Image.FromFile(strImg)
                Catch ex As Exception
                    btnN9.BackgroundImage = Nothing
                End Try

        End Select


    End Sub


#Region "NOTAS"

    ''' <summary>
    ''' This hides buttons Val(mNot)+1 through 9. For example, mNot "3" hides 4 to 9. An empty or
    ''' non-numeric mNot gives Val 0, so all nine are hidden. The loop counter is the shared field
    ''' intJJ.
    ''' </summary>
    Private Sub InHabilitar_NotasSep()

        intJJ = Val(mNot) + 1
        Do While intJJ <= 9

            btnNota(intJJ).Visible = False

            intJJ = intJJ + 1
        Loop

    End Sub

    ''' <summary>
    ''' Sorting by aNot places rows of the same note next to each other, so Registrar_Corte runs
    ''' once before each group. For example, notes 1, 1, 2 give: cut, copy, copy, cut, copy. A row
    ''' whose aNot is empty leaves strNotAnt empty, so the next row is again handled as the first
    ''' one and triggers a cut.
    ''' </summary>
    Private Sub Comanda_Nota()

        strNotAnt = ""
        strNotaX = ""

        ' The sort stays on the shared view, so later readers of davCdx also see rows in note
        ' order.
        davCdx.Sort = "aNot"

        ' intT is the shared field that Registrar_NuevoCardex reads, so it has to serve as this
        ' loop's counter.
        For intT = 0 To davCdx.Count - 1
            strNotaX = davCdx(intT).Item("aNot")
            If strNotAnt = "" Then
                Registrar_Corte()
                Registrar_NuevoCardex()
                strNotAnt = strNotaX
            Else
                If strNotaX = strNotAnt Then    'Agregar Producto
                    Registrar_NuevoCardex()
                Else        'Cambio de Nota
                    Registrar_Corte()
                    Registrar_NuevoCardex()
                    strNotAnt = strNotaX
                End If
            End If
        Next

    End Sub

#End Region

#Region "VOD"
    ''' <summary>
    ''' Leer_vwNot is called before the loop. Rows whose aPlu is empty or cannot be read are skipped
    ''' entirely. Every other row gets one plain copy and possibly extra rows, depending on aMod.
    ''' </summary>
    Private Sub Agregar_Plus()

        Leer_vwNot()

        For intT = 0 To davCdx.Count - 1
            Try
                strCvePlu = davCdx(intT).Item("aPlu")
            Catch ex As Exception
                strCvePlu = ""
            End Try
            If strCvePlu <> "" Then

                Registrar_NuevoCardex()

                Try
                    strCvePos = davCdx(intT).Item("aPos")
                Catch ex As Exception
                    strCvePos = ""
                End Try
                ' The lookup key is the position code followed by the PLU. For example, "02" and
                ' "0153" give "020153".
                strPosPlu = strCvePos + strCvePlu

                ' With aMod "0", the vector is looked up in davRef by key. With "1", no lookup is
                ' made, and strVecImp keeps whatever value was last stored in it. Any other aMod
                ' adds no extra rows.
                Select Case davCdx(intT).Item("aMod")
                    Case "0"
                        ' Fifty spaces mark "no vector found", and they are compared again below.
                        strVecImp = StrDup(50, Chr(32))
                        For intJ = 0 To davRef.Count - 1
                            If strPosPlu = davRef(intJ).Item("aCve") Then
                                Try
                                    strVecImp = davRef(intJ).Item("aVecImp")
                                Catch ex As Exception
                                    strVecImp = StrDup(50, Chr(32))
                                End Try
                                Exit For
                            End If
                        Next
                        ' Only a vector that was found and is not all blank produces extra rows.
                        If strVecImp <> StrDup(50, Chr(32)) Then
                            ' The vector is read in five-character slots, and the first three
                            ' characters of each are taken. Slot 1 starts at 1, slot 3 at 11 and
                            ' slot 5 at 21. The loop stops at the first all-blank code, so at most
                            ' five extra rows are added and codes after a blank slot are ignored.
                            ' A vector too short for a slot yields an empty code, which is not
                            ' three spaces, so a row is still added.
                            For intIm = 1 To 5
                                Try
                                    strImpX = Mid(strVecImp, (5 * (intIm - 1)) + 1, 3)
                                Catch ex As Exception
                                    strImpX = ""
                                End Try
                                If strImpX <> StrDup(3, Chr(32)) Then
                                    Registrar_NuevoCardexAdi()
                                Else
                                    Exit For
                                End If
                            Next
                        End If
                    Case "1"
                        For intIm = 1 To 5
                            Try
                                strImpX = Mid(strVecImp, (5 * (intIm - 1)) + 1, 3)
                            Catch ex As Exception
                                strImpX = ""
                            End Try
                            If strImpX <> StrDup(3, Chr(32)) Then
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
    ''' This copies each listed column from davCdx(intT) into a new row of davCdxT, with the values
    ''' unchanged. Any error, such as a missing column or a value the target column rejects, is
    ''' swallowed, and the caller gets no signal.
    ''' </summary>
    Private Sub Registrar_NuevoCardex()

        Try

            Dim newRow As DataRowView
            ' A row created through DataView.AddNew becomes part of the table only when EndEdit is
            ' called.
            newRow = davCdxT.AddNew
            newRow.BeginEdit()
            newRow("aCan2") = davCdx(intT).Item("aCan2")
            newRow("aNomL") = davCdx(intT).Item("aNomL")
            newRow("aExt2") = davCdx(intT).Item("aExt2")
            newRow("aStaEnv") = davCdx(intT).Item("aStaEnv")
            newRow("aHor") = davCdx(intT).Item("aHor")
            newRow("aPlu") = davCdx(intT).Item("aPlu")
            newRow("aVod") = davCdx(intT).Item("aVod")
            newRow("aMotCanc") = davCdx(intT).Item("aMotCanc")
            newRow("aGteCanc") = davCdx(intT).Item("aGteCanc")
            newRow("aHorCanc") = davCdx(intT).Item("aHorCanc")
            newRow("aUni2") = davCdx(intT).Item("aUni2")
            newRow("aNot") = davCdx(intT).Item("aNot")

            newRow("aLoc") = davCdx(intT).Item("aLoc")
            newRow("aPos") = davCdx(intT).Item("aPos")
            newRow("aAbr") = davCdx(intT).Item("aAbr")
            newRow("aMeo") = davCdx(intT).Item("aMeo")
            newRow("aPtr") = davCdx(intT).Item("aPtr")
            newRow("aCan") = davCdx(intT).Item("aCan")
            newRow("aUni") = davCdx(intT).Item("aUni")
            newRow("aExt") = davCdx(intT).Item("aExt")
            newRow("aNomC") = davCdx(intT).Item("aNomC")
            newRow("aDls") = davCdx(intT).Item("aDls")
            newRow("aMod") = davCdx(intT).Item("aMod")
            newRow("aImp") = davCdx(intT).Item("aImp")
            newRow("aNomImp") = davCdx(intT).Item("aNomImp")
            newRow("aStaMod") = davCdx(intT).Item("aStaMod")
            newRow("aReo") = davCdx(intT).Item("aReo")
            newRow("aTabPre") = davCdx(intT).Item("aTabPre")
            newRow("aVec") = davCdx(intT).Item("aVec")
            newRow("aVodImp") = davCdx(intT).Item("aVodImp")
            newRow("aPro") = davCdx(intT).Item("aPro")
            newRow("aSku") = davCdx(intT).Item("aSku")
            newRow("aNumVen") = davCdx(intT).Item("aNumVen")
            newRow("aBono") = davCdx(intT).Item("aBono")
            newRow("aImp2") = davCdx(intT).Item("aImp2")
            newRow("aCve") = davCdx(intT).Item("aCve")
            newRow("aIva2") = davCdx(intT).Item("aIva2")
            newRow("aTabIva") = davCdx(intT).Item("aTabIva")

            newRow.EndEdit()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This is the same copy as Registrar_NuevoCardex, except that aImp takes the current slot code
    ''' in strImpX and aImp2 is set empty. It relies on Agregar_Plus having set both intT and
    ''' strImpX.
    ''' </summary>
    Private Sub Registrar_NuevoCardexAdi()

        Try

            Dim newRow As DataRowView
            newRow = davCdxT.AddNew
            newRow.BeginEdit()
            newRow("aCan2") = davCdx(intT).Item("aCan2")
            newRow("aNomL") = davCdx(intT).Item("aNomL")
            newRow("aExt2") = davCdx(intT).Item("aExt2")
            newRow("aStaEnv") = davCdx(intT).Item("aStaEnv")
            newRow("aHor") = davCdx(intT).Item("aHor")
            newRow("aPlu") = davCdx(intT).Item("aPlu")
            newRow("aVod") = davCdx(intT).Item("aVod")
            newRow("aMotCanc") = davCdx(intT).Item("aMotCanc")
            newRow("aGteCanc") = davCdx(intT).Item("aGteCanc")
            newRow("aHorCanc") = davCdx(intT).Item("aHorCanc")
            newRow("aUni2") = davCdx(intT).Item("aUni2")
            newRow("aNot") = davCdx(intT).Item("aNot")

            newRow("aLoc") = davCdx(intT).Item("aLoc")
            newRow("aPos") = davCdx(intT).Item("aPos")
            newRow("aAbr") = davCdx(intT).Item("aAbr")
            newRow("aMeo") = davCdx(intT).Item("aMeo")
            newRow("aPtr") = davCdx(intT).Item("aPtr")
            newRow("aCan") = davCdx(intT).Item("aCan")
            newRow("aUni") = davCdx(intT).Item("aUni")
            newRow("aExt") = davCdx(intT).Item("aExt")
            newRow("aNomC") = davCdx(intT).Item("aNomC")
            newRow("aDls") = davCdx(intT).Item("aDls")
            newRow("aMod") = davCdx(intT).Item("aMod")
            ' strImpX holds the three-character code read from the vector slot currently being
            ' processed.
            newRow("aImp") = strImpX
            newRow("aNomImp") = davCdx(intT).Item("aNomImp")
            newRow("aStaMod") = davCdx(intT).Item("aStaMod")
            newRow("aReo") = davCdx(intT).Item("aReo")
            newRow("aTabPre") = davCdx(intT).Item("aTabPre")
            newRow("aVec") = davCdx(intT).Item("aVec")
            newRow("aVodImp") = davCdx(intT).Item("aVodImp")
            newRow("aPro") = davCdx(intT).Item("aPro")
            newRow("aSku") = davCdx(intT).Item("aSku")
            newRow("aNumVen") = davCdx(intT).Item("aNumVen")
            newRow("aBono") = davCdx(intT).Item("aBono")
            newRow("aImp2") = ""
            newRow("aCve") = davCdx(intT).Item("aCve")
            newRow("aIva2") = davCdx(intT).Item("aIva2")
            newRow("aTabIva") = davCdx(intT).Item("aTabIva")

            newRow.EndEdit()

        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
