' Loads the PLU bulk-entry form and imports PLU records from a comma-separated text file into the
' PdvPlu table, with optional button images going into PdvBmp. The load handler resolves the
' Program Files folder, initializes the form, fills both grids and applies scaling and the logo.
' Registrar_Plus reads strTxt line by line, skips or logs bad lines through Asignar_Mensaje, and
' inserts each new code. Its summary uses the total that Calcular_registros leaves in intKont. The
' helpers take no arguments, so each one is called right after the form-level fields it relies on
' (strMsg, strDatos, strPdv) are set.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaMulPlu
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' On 64-bit Windows the x86 Program Files folder is chosen, because strPf is the base path
    ''' Exhibe_Errores uses to find its notepad executable.
    ''' </summary>
    Private Sub frmPdv_AltaMulPlu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If
        txtCve.Text = ""
        cmbPluMod2.SelectedIndex = 0
        Inicializar_Campos()
        Inicializar_Constantes()
        Exhibe_Cdx()
        Exhibe_Plu()
        bLoad = False
        Carga_controles()
        Autoriza_Opciones()
        Autoriza_botones()
        ' Scaling only runs when mRes is 1. ResizeGrid takes no argument, so mGrd is pointed at
        ' each grid before the matching call.
        If mRes = 1 Then
            Dim r As New claseResizeForm
            r.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdPlu
            r.ResizeGrid()
            mGrd = grdCdx
            r.ResizeGrid()
            Me.CenterToScreen()
        End If
        Dim obj As New claseLogoSierra
        obj.clase_ExhibeLogo()
        ' A failure to load the logo or the icon is ignored, so the form still opens with the
        ' default image and icon.
        Try
            PicLogo.Image = obj.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = obj.clase_icon
        Catch ex As Exception
        End Try
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Opens the import error file in a notepad copy under the utilities folder and waits for it to
    ''' close, so the form stays blocked until the user exits the viewer.
    ''' </summary>
    Private Sub Exhibe_Errores()
        ChDir(strPathDocs)
        Try
            proLoc = New Process()
            proLoc.StartInfo.FileName = strPf + strDirUti + "\Utilerias de Base de Datos SQL\notepad.exe"
            proLoc.StartInfo.Arguments = strPathErr + strArch
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch Excep As Exception
            MessageBox.Show(Excep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the lines of the import file into intKont, using file number 1. Registrar_Plus uses
    ''' this count as the "of N" total in its summary.
    ''' </summary>
    Private Sub Calcular_registros()
        FileOpen(1, strTxt, OpenMode.Input)
        intKont = 0
        While Not EOF(1)
            strLinea = LineInput(1)
            intKont = intKont + 1
        End While
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Clears PdvBmp, then imports each valid line as a new PLU row. Rejected lines go to the error
    ''' file opened as number 3, and the number of successful inserts is kept in intAlt.
    ''' </summary>
    Private Sub Registrar_Plus()
        strPdv = "TRUNCATE TABLE PdvBmp "
        Borrar_TablaBmp()
        strArch = "CatalogoPluErr.txt"
        intErr = 0
        intAlt = 0
        Try
            ' The old error file is deleted first. The exception raised when no such file exists
            ' is ignored.
            Kill(strPathCatalogoPluErr)
        Catch ex As Exception
        End Try
        Try
        FileOpen(3, strPathCatalogoPluErr, OpenMode.Output)
        FileOpen(2, strTxt, OpenMode.Input)
        strMsg = "REGISTROS  CON  ERROR"
        Crear_ArchivoTxt()
        Cursor.Current = Cursors.WaitCursor
        cnnBDPlu2.ConnectionString = modstrcnnBDPdv
        cnnBDPlu2.Open()
        cnnBDPdv.ConnectionString = modstrcnnBDPdv
        cnnBDPdv.Open()
        ' Each inserted row gets the same 200-character string of zeros in its vector column.
        strVecPlu = StrDup(200, "0")
        Dim strSpl() As String
        While Not EOF(2)
            strLinea = LineInput(2)
            strSpl = Split(strLinea, ",")
            Try
                strCvePlu = strSpl(0).Trim
            Catch ex As Exception
                strCvePlu = ""
            End Try
            ' Both sides are strings, so this is a character-by-character comparison, not a
            ' numeric one. "123456" sorts below "99999", so the length is checked too, while "A1"
            ' sorts above it and is dropped. An empty code sorts below "1", so it is skipped here
            ' without writing an error line.
            If strCvePlu < "1" Or strCvePlu > "99999" Or Len(strCvePlu) > 5 Then
                Continue While
            End If
            Try
                Select Case Mid(strCvePlu, 1, 2)
                    Case Chr(95), Chr(96), Chr(97), Chr(80)
                        Continue While
                End Select
            Catch ex As Exception
            End Try
            Try
                strNomL = strSpl(1).Trim
            Catch ex As Exception
                strNomL = ""
            End Try
            Try
                strNomC = strSpl(2).Trim
            Catch ex As Exception
                strNomC = ""
            End Try
            Try
                ' Val reads the leading number and the result is divided by 100, so a field of
                ' "1250" becomes 12.50. A missing field gives 0.
                decP1 = CDec(Val(strSpl(3))) / 100
            Catch ex As Exception
                decP1 = 0D
            End Try
            Try
                decP2 = CDec(Val(strSpl(4))) / 100
            Catch ex As Exception
                decP2 = 0D
            End Try
            Try
                decP3 = CDec(Val(strSpl(5))) / 100
            Catch ex As Exception
                decP3 = 0D
            End Try
            Try
                strTabIva = strSpl(6).Trim
            Catch ex As Exception
                strTabIva = "0"
            End Try
            If strTabIva = "" Then
                strTabIva = "0"
            End If
            Try
                strBmp = strSpl(7).Trim
            Catch ex As Exception
                strBmp = ""
            End Try
            Try
                strDep = strSpl(8).Trim
            Catch ex As Exception
                strDep = ""
            End Try
            Try
                strModX = strSpl(9).Trim
            Catch ex As Exception
                strModX = "0"
            End Try
            ' A missing name is written to the error file with its reason and the line is skipped,
            ' so the file lists every rejected line.
            If strCvePlu = "" Then
                strMsg = "Sin Plu  :"
                Asignar_Mensaje()
                Continue While
            End If
            If strNomL = "" Then
                strMsg = "Sin NomL :"
                Asignar_Mensaje()
                Continue While
            End If
            If strNomC = "" Then
                strMsg = "Sin NomC :"
                Asignar_Mensaje()
                Continue While
            End If
            ' A short name beginning with "&" rewrites the code as "890" plus the code's 4th and
            ' 5th characters, so "12345" becomes "89045".
            If Mid(strNomC, 1, 1) = "&" Then
                strCvePlu = "890" + Mid(strCvePlu, 4, 2)
            End If
            Leer_Plu2()
            ' Codes already in the table are logged as "Ya existe" and left unchanged, never
            ' overwritten.
            If bolExistePlu = True Then
                strMsg = "Ya existe:"
                Asignar_Mensaje()
            Else
                ' Only 5-character codes keep their prices; a code such as "123" is stored with
                ' every price set to zero.
                If Len(strCvePlu) = "5" Then
                Else
                    decP1 = 0
                    decP2 = 0
                    decP3 = 0
                    decP4 = 0
                    decP5 = 0
                    decP6 = 0
                    decP7 = 0
                    decP8 = 0
                    decP9 = 0
                End If
                ' A zero in the second or third position forces mode "1", so "10234" gets mode 1
                ' whatever the file said.
                If Mid(strCvePlu, 2, 1) = "0" Or Mid(strCvePlu, 3, 1) = "0" Then
                    strModX = "1"
                End If
                ' The values follow the PdvPlu column order. Prices are formatted with the
                ' invariant culture, so the decimal separator is always "." whatever the machine's
                ' locale.
                strPlu2 = "INSERT INTO PdvPlu VALUES (" & PreparaStr(strCvePlu) & "," & PreparaStr(strNomL) & "," & PreparaStr(strNomC) & _
                         "," & PreparaStr(decP1.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," & PreparaStr("") & "," & PreparaStr(strModX) & _
                         "," & PreparaStr(decP2.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," & PreparaStr(decP3.ToString(System.Globalization.CultureInfo.InvariantCulture)) & "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(strVecPlu) & _
                         "," & PreparaStr(0) & "," & PreparaStr(strTabIva) & "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & _
                         "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & "," & PreparaStr(0) & ")"
                dapPlu2.InsertCommand = New SqlCommand(strPlu2, cnnBDPlu2)
                strDatos = strPlu2
                ' intAlt counts an insert only when Actualiza_datos2 reports success.
                If Actualiza_datos2() Then intAlt = intAlt + 1
                If strBmp <> "" Then
                    ' The image code is padded to three digits ("7" becomes "007") and used as a
                    ' file extension to search the import folder. The first match has its first
                    ' character set to "C" before it is stored. If no file matches, the indexing
                    ' fails and the exception is swallowed, so no image row is written.
                    If Len(strBmp) <= 3 Then
                        strBmp = StrDup(3 - Len(strBmp), "0") + strBmp
                    End If
                    Try
                        Dim dirs() As String
                        dirs = System.IO.Directory.GetFiles("c:\SierraDocs\Pdv\Botones\Importacion\", "*." & strBmp, IO.SearchOption.TopDirectoryOnly)
                        strBmp = dirs(0).ToString
                        Mid(strBmp, 1, 1) = "C"
                        strPlu2 = "INSERT INTO PdvBmp VALUES (" & PreparaStr(strCvePlu) & "," & PreparaStr(strBmp) & ")"
                        dapPlu2.InsertCommand = New SqlCommand(strPlu2, cnnBDPlu2)
                        strDatos = strPlu2
                        Actualiza_datos2()
                    Catch ex As Exception

                    End Try
                End If
            End If
        End While
        Finally
        ' The Finally block closes both connections and both files even if the import stops
        ' partway through.
        cnnBDPlu2.Close()
        cnnBDPlu2.Dispose()
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
        Cursor.Current = Cursors.Default
        FileClose(2)
        FileClose(3)
        End Try
        ' An audit entry is recorded only when at least one PLU was added.
        If intAlt > 0 Then
            strMsg = "Alta de plus: " & intAlt.ToString + " de " + intKont.ToString + " plus"
            strTipo = "A"
            strActividad = "Importación Plu:  " & strMsg
            Registra_seguridad()
        End If
    End Sub

    ''' <summary>
    ''' Runs the TRUNCATE statement that the caller put in strPdv. Any failure is ignored, and the
    ''' adapter is disposed in every case.
    ''' </summary>
    Private Sub Borrar_TablaBmp()
        Try
            dapPdv.DeleteCommand = New SqlCommand(strPdv, cnnBDPdv)
            strDatos = strPdv
            Actualiza_datos()
        Catch ex As Exception

        Finally
            dapPdv.Dispose()
        End Try
    End Sub
End Class
