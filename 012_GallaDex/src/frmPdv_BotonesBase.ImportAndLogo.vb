' Imports the point-of-sale base buttons from a semicolon-delimited text file into the PdvBas
' table, and reveals the import button once a date-derived access code is entered on the logo. The
' import picks a file, asks for confirmation, empties the table and then saves each parsed line
' through Grabar_PdvBas using shared fields. The connection and file number 1 are released in a
' Finally block before Iniciar reloads the form.
Option Explicit On
Imports System
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmPdv_BotonesBase
    Inherits System.Windows.Forms.Form

    Private Sub btnImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImp.Click
        'Para la base de datos del punto de venta
        ofd.Reset()
        ' Mid keeps the first two characters of the current directory, normally the drive such as
        ' "C:", so the folder is looked for on that drive.
        ofd.InitialDirectory = Mid(CurDir(), 1, 2) & "\ContosoDocs\BotonesBase"
        ofd.Filter = "txt files (*.txt)|*.txt|All files (*.txt)|*.txt"
        ' Index 2 selects the second filter entry, which also matches only *.txt.
        ofd.FilterIndex = 2
        ofd.RestoreDirectory = True
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            strAdj = (ofd.FileName)
        Else
            strAdj = ""
            Exit Sub
        End If


        ' DialogResult.Yes and MsgBoxResult.Yes share the value 6, so the comparison below works
        ' across both enums.
        Respuesta = MessageBox.Show("¿ Desea importar botones base de " & vbCr & strAdj & " ?" & vbCr & vbCr & "Confirmar...", "Importar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then

            'Importacion de botones base**********************************
            If File.Exists(strAdj) = False Then
                Beep()
                MessageBox.Show("El archivo " & strAdj & " no existe")
                Exit Sub
            Else
                'Leemos cada una de las lineas del archivo
                'Y aprovechamos la oportunidad para pasarle los datos a la base de datos
                'de botones base

                strLinea = ""

                intK = 0
                cnnBDBotBas.ConnectionString = modstrcnnBDPdv
                ' The connection is opened before the Try, so an open failure skips the Finally
                ' cleanup.
                cnnBDBotBas.Open()
                Try
                'Abrimos el archivo
                FileOpen(1, strAdj, OpenMode.Input)

                'Vaciamos la tabla de botones base
                strDatos = "TRUNCATE TABLE PdvBas"
                ' The table is emptied before any line is read, so an empty or unreadable file
                ' leaves PdvBas with no rows.
                Actualiza_datos2()

                Dim arrValores As String()

                While EOF(1) = False

                    'Leemos cada una de las lineas del archivo     
                    strLinea = LineInput(1)

                    'Descomponemos la variable strLinea a un arreglo delimitado por
                    'punto y coma
                    arrValores = Split(strLinea, ";")
                    ' Each field has its own Try so that a short line or a non-numeric value falls
                    ' back to a default, e.g. "2;5;Cafe" gives tab 2, button 5, text "Cafe", image
                    ' "", size 4 and zeros elsewhere.
                    Try
                        intBasTab = arrValores(0)
                    Catch ex As Exception
                        intBasTab = 0
                    End Try

                    Try
                        intBasBtn = arrValores(1)
                    Catch ex As Exception
                        intBasBtn = 1
                    End Try

                    Try
                        strBasTxt = arrValores(2).trim()
                    Catch ex As Exception
                        strBasTxt = ""
                    End Try

                    Try
                        strBasImg = arrValores(3).trim()
                    Catch ex As Exception
                        strBasImg = ""
                    End Try

                    Try
                        intBasExhTxt = arrValores(4)

                    Catch ex As Exception

                        intBasExhTxt = 0

                    End Try

                    Try
                        intBasLet = arrValores(5)
                    Catch ex As Exception
                        intBasLet = 0
                    End Try

                    Try
                        intBasTamLet = arrValores(6)
                    Catch ex As Exception
                        intBasTamLet = 4
                    End Try

                    Try
                        intBasNorNeg = arrValores(7)
                    Catch ex As Exception
                        intBasNorNeg = 0
                    End Try


                    ' Called once per line, after every shared field for that line has been set.
                    Grabar_PdvBas()

                End While
                Finally
                ' Runs whether the loop ends or throws, freeing the connection and file number 1.
                cnnBDBotBas.Dispose()
                cnnBDBotBas.Close()
                FileClose(1)
                End Try
                Beep()

                MessageBox.Show("Fin de importación...")
                Iniciar()
            End If
            'Fin de la importacion de la base de datos de botones

        End If
        Beep()
    End Sub


    Private Sub PicLogo_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        strPsw = InputBox("Para uso exclusivo de Contoso...", "Clave de acceso...")
        ' The code is the integer sum of the year, month, day and 1991 as a decimal string, so it
        ' changes every day.
        If strPsw <> (Now.Year + Now.Month + Now.Day + 1991).ToString Then
            Beep()
            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The import button can only become visible through this check.
        btnImp.Visible = True
    End Sub


End Class
