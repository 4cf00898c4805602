Partial Public Class frmPdv_AltaSku
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_ActualizarTablas.vb.
    ''' <summary>
    ''' Writes the prepared line, then ends it. If Print fails, the line terminator is still written
    ''' and an empty line results, which restore skips because its key is "".
    ''' </summary>
    Private Sub Actualizar_Linea()
        Try
            Print(1, strLinea)
        Catch ex As Exception

        End Try

        PrintLine(1)
    End Sub

    ' From its twin in frmPdv_ActualizarTablas.vb.
    ''' <summary>
    ''' Sets intKont to the number of lines in strTxt, or 0 when the file does not exist. It uses
    ''' file number 1 and closes it before returning.
    ''' </summary>
    Private Sub Calcular_registros()
        If Not System.IO.File.Exists(strTxt) Then
            intKont = 0
            Exit Sub
        End If
        FileOpen(1, strTxt, OpenMode.Input)
        intKont = 0
        While (Not EOF(1))
            strLinea = LineInput(1)
            intKont = intKont + 1
        End While
        FileClose(1)
    End Sub

    ' From its twin in frmPdv_ActualizarTablas.vb.
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        ' intMax must equal the number of PerformStep calls that follow, so the bar ends full.
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub


    ' From its twin in frmPdv_AltaMulPlu.6.vb.
    Private Sub Grabar_ErrLog()
        Try
            Dim MyStreamF As StreamWriter
            ' The log goes to the drive of the current directory, taken from its first two
            ' characters (e.g. "C:"). The file is opened in append mode.
            MyStreamF = My.Computer.FileSystem.OpenTextFileWriter(Mid$(CurDir(), 1, 2) & "\NovaDocs\Pdv\TablerosErr.log", True)
            ' The timestamp is upper-cased, so the month abbreviation appears in capitals.
            MyStreamF.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog, False)
            MyStreamF.Close()
        Catch ex As Exception
        End Try
    End Sub


    ' From its twin in frmPos_Consumos.vb.
    Private Sub Exhibe_Pdf()
        ' Mid(CurDir(), 1, 2) keeps the drive, e.g. "D:", giving
        ' "D:\JalsanixDocs\Pdv\Pdf\Notas\2024\".
        strPath = Mid(CurDir(), 1, 2) & "\JalsanixDocs\Pdv\Pdf\Notas\" & strAno & "\"
        Try
            strFol = grdTkt.Rows(grdTkt.CurrentCell.RowIndex).Cells("Fol").Value
        Catch ex As Exception
            strFol = ""
        End Try
        Try
            ' Pads the folio to six digits to match the file name, e.g. "123" becomes "000123". A
            ' folio longer than six digits gives StrDup a negative count, which throws and leaves
            ' strFol empty.
            strFol = StrDup(6 - Len(strFol), "0") & strFol
        Catch ex As Exception
            strFol = ""
        End Try
        strNota = strFol & ".pdf"
        Cursor.Current = Cursors.WaitCursor
        Try
            AxAcroPDF1.LoadFile(strPath & strNota)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

End Class
