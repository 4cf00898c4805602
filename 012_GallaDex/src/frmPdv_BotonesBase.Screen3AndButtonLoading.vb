' Drives the base-button screen of the point-of-sale form. Cargar_BotonesBase styles buttons
' btn0201 through btn0224 and gives each one a background image. The click handlers on btn0214
' through btn0225 record which button was pressed and route it through Asignar_Pantalla3. The
' shared field strAdj carries an image path from whoever sets it to the routine that reads it, so
' it must be assigned immediately before each use. intBtn, set by each click handler, indexes
' strIo3 and strTo3 when chkBtnOrig is checked. Asignar_Boton, run from btnImg, lets the user pick
' an image file, previews it on btnImg and keeps its path in strAdjBtn.
Partial Public Class frmPdv_BotonesBase
    Inherits System.Windows.Forms.Form

#Region "Eventos Botones"
    ''' <summary>
    ''' Each click handler in this region stores a fixed index, 14 through 25, matching the last two
    ''' digits of its button's name, in intBtn before calling Asignar_Pantalla3, which reads it;
    ''' without that assignment the index left by the previous click would be used.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0214.Click
        intBtn = 14
        Asignar_Pantalla3()
    End Sub
    ''' <summary>
    ''' Although named Boton0, this handles btn0215, the button labelled "0"; from here on the
    ''' handler names run one step behind the control numbers.
    ''' </summary>
    Private Sub Boton0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0215.Click
        intBtn = 15
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0216.Click
        intBtn = 16
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0217.Click
        intBtn = 17
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0218.Click
        intBtn = 18
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0219.Click
        intBtn = 19
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0220.Click
        intBtn = 20
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0221.Click
        intBtn = 21
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0222.Click
        intBtn = 22
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0223.Click
        intBtn = 23
        Asignar_Pantalla3()
    End Sub
    Private Sub Boton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0224.Click
        intBtn = 24
        Asignar_Pantalla3()
    End Sub
    ''' <summary>
    ''' btn0225 follows the same pattern with index 25, but it is not among the buttons
    ''' Cargar_BotonesBase styles.
    ''' </summary>
    Private Sub btn0225_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0225.Click
        intBtn = 25
        Asignar_Pantalla3()
    End Sub
    ''' <summary>
    ''' Chooses one of three paths from two check boxes. With both chkBtnOrig and chkDup unchecked
    ''' it syncs cmbNegBla and rebuilds the button. With chkBtnOrig unchecked and chkDup checked it
    ''' only calls Leer_Boton. With chkBtnOrig checked it restores the stored path and text for
    ''' intBtn. The Select Case on a Boolean against the constants Cierto and Falso works as an
    ''' if/else.
    ''' </summary>
    Private Sub Asignar_Pantalla3()
        Const Cierto As Boolean = True
        Const Falso As Boolean = False
        Select Case chkBtnOrig.Checked
            Case Falso
                Select Case chkDup.Checked
                    Case Falso
                        ' Only the values 0 and 1 of intNegBla are mirrored into cmbNegBla; any
                        ' other value leaves the combo's current selection untouched. For example,
                        ' intNegBla = 1 selects the second entry.
                        Select Case intNegBla
                            Case 0
                                cmbNegBla.SelectedIndex = 0
                            Case 1
                                cmbNegBla.SelectedIndex = 1
                        End Select
                        ' Asignar_BotonPan is always called before Actualizar_Boton, here and in
                        ' the chkBtnOrig branch below.
                        Asignar_BotonPan()
                        Actualizar_Boton()
                    Case Cierto
                        Leer_Boton()
                End Select
            Case Cierto
                ' The stored path for the pressed button goes into strAdj before Asignar_BotonPan
                ' is called, so it is the value that call sees. For example, pressing btn0217 sets
                ' intBtn to 17 and reads strIo3(17).
                strAdj = strIo3(intBtn)
                ' Clearing chkDup means that once chkBtnOrig is unchecked again, the next click
                ' takes the rebuild path rather than the Leer_Boton path.
                chkTxt.Checked = False
                chkDup.Checked = False
                Asignar_BotonPan()
                ' strTxt is assigned only after Asignar_BotonPan and just before Actualizar_Boton,
                ' so the strTo3 text for the same index is what Actualizar_Boton sees.
                strTxt = strTo3(intBtn)
                Actualizar_Boton()
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Styles each base button in column order and loads its background. For every button, strAdj
    ''' is set first, then the text, font and colour, then the matching Cargar_ routine, which reads
    ''' strAdj; reordering those steps would pair a button with the previous button's image. The
    ''' path root is the first two characters of the current directory: with CurDir() =
    ''' "D:\Apps\Pdv" the first path becomes "D:\SybeDex\Pdv\Botones\Base\Verde2.png".
    ''' </summary>
    Private Sub Cargar_BotonesBase()
        '1ra Columna
        'Botón Enviar
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Verde2.png"
        btn0201.Text = "Enviar"
        btn0201.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0201.ForeColor = Color.White
        Cargar_btnEnviar()
        'Botón Izq
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Gris0.png"
        ' The two navigation buttons get no text, so they show only their image, or nothing if the
        ' file cannot be loaded.
        btn0202.Text = ""
        Cargar_btnIzq()
        'Botón Der
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Gris0.png"
        btn0203.Text = ""
        Cargar_btnDer()
        '2da Columna
        'Botón Reordenar
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Naranja1.png"
        btn0204.Text = "Reordenar"
        btn0204.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0204.ForeColor = Color.White
        Cargar_btnReord()
        'Botón Imprimir
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul2.png"
        btn0205.Text = "Imprimir"
        btn0205.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0205.ForeColor = Color.White
        Cargar_btnImprimir()
        'Botón Más Opciones
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Amarillo5.png"
        btn0206.Text = "Más Opciones"
        btn0206.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0206.ForeColor = Color.White
        Cargar_btnMasOpc()
        'Botón Ocultar Tablero
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Gris2.png"
        btn0207.Text = "Ocultar Tablero"
        btn0207.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0207.ForeColor = Color.White
        Cargar_btnOcuTab()
        'Botón Tablero Inicial
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Gris1.png"
        btn0208.Text = "Tablero Inicial"
        btn0208.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0208.ForeColor = Color.White
        Cargar_btnTabIni()
        '3ra Columna
        'Botón Borrar Cantidad
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0209.Text = "Borrar Cantidad"
        btn0209.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0209.ForeColor = Color.White
        Cargar_btnBorCan()
        'Botón Total
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Rojo1.png"
        btn0210.Text = "Total"
        btn0210.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0210.ForeColor = Color.White
        Cargar_btnTotal()
        'Botón Efectivo
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Rosa1.png"
        btn0211.Text = "Efectivo"
        btn0211.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0211.ForeColor = Color.White
        Cargar_btnEfectivo()
        '4ta Columna
        'Botón Asignar Repartidor
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Verde2.png"
        btn0212.Text = "Asignar Repartidor"
        btn0212.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0212.ForeColor = Color.White
        Cargar_btnAsiRep()
        'Botón Asignar Nombre a Cuentas
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Gris1.png"
        btn0213.Text = "Asignar Nombre a Cuentas"
        ' This label is the longest, so it uses size 11 instead of the 14 used by the other
        ' command buttons.
        btn0213.Font = New Font(strFuente, 11, FontStyle.Regular)
        btn0213.ForeColor = Color.White
        Cargar_btnAsiNom()
        'Botón Salir
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Amarillo.png"
        btn0214.Text = "Salir"
        btn0214.Font = New Font(strFuente, 14, FontStyle.Regular)
        btn0214.ForeColor = Color.White
        Cargar_btnSalir()
        '5ta Columna
        'Botón 0
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0215.Text = "0"
        ' The digit buttons btn0215 to btn0224 use a larger bold font at size 16, and all of them
        ' share Azul1.png.
        btn0215.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0215.ForeColor = Color.White
        Cargar_boton0()
        'Botón 1
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0216.Text = "1"
        btn0216.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0216.ForeColor = Color.White
        Cargar_boton1()
        'Botón 2
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0217.Text = "2"
        btn0217.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0217.ForeColor = Color.White
        Cargar_boton2()
        'Botón 3
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0218.Text = "3"
        btn0218.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0218.ForeColor = Color.White
        Cargar_boton3()
        'Botón 4
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0219.Text = "4"
        btn0219.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0219.ForeColor = Color.White
        Cargar_boton4()
        'Botón 5
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0220.Text = "5"
        btn0220.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0220.ForeColor = Color.White
        Cargar_boton5()
        'Botón 6
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0221.Text = "6"
        btn0221.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0221.ForeColor = Color.White
        Cargar_boton6()
        'Botón 7
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0222.Text = "7"
        btn0222.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0222.ForeColor = Color.White
        Cargar_boton7()
        'Botón 8
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0223.Text = "8"
        btn0223.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0223.ForeColor = Color.White
        Cargar_boton8()
        'Botón 9
        strAdj = Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\Botones\Base\Azul1.png"
        btn0224.Text = "9"
        btn0224.Font = New Font(strFuente, 16, FontStyle.Bold)
        btn0224.ForeColor = Color.White
        Cargar_boton9()
    End Sub

#Region "Botones Fijos"
    ''' <summary>
    ''' Every Cargar_ routine follows this pattern. It loads the image named by strAdj onto one
    ''' button, and any exception, such as a missing file or an unreadable image, is caught. The
    ''' button is then left with no background image instead of stopping the rest of the screen from
    ''' loading.
    ''' </summary>
    Private Sub Cargar_btnEnviar()
        Try
            ' Image.FromFile keeps the file open for as long as the returned image lives, so the
            ' file stays in use while the button shows it. Asignar_Boton instead copies the image
            ' into a new Bitmap.
            btn0201.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0201.BackgroundImage = Nothing
        End Try
    End Sub
#End Region
#Region "Botones de Navegación"
    Private Sub Cargar_btnIzq()
        Try
            ' Both navigation buttons load Gris0.png, because Cargar_BotonesBase sets the same
            ' path before calling Cargar_btnIzq and Cargar_btnDer.
            btn0202.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0202.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_btnDer()
        Try
            btn0203.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0203.BackgroundImage = Nothing
        End Try
    End Sub
#End Region
#Region "Botón Miscelaneos"
    Private Sub Cargar_btnReord()
        Try
            btn0204.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0204.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_btnImprimir()
        Try
            btn0205.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0205.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_btnMasOpc()
        Try
            btn0206.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0206.BackgroundImage = Nothing
        End Try
    End Sub
#End Region
#Region "Botón Tableros"
    Private Sub Cargar_btnOcuTab()
        Try
            btn0207.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0207.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_btnTabIni()
        Try
            btn0208.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0208.BackgroundImage = Nothing
        End Try
    End Sub
#End Region
#Region "Botones Derecha 3"
    Private Sub Cargar_btnBorCan()
        Try
            btn0209.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0209.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_btnTotal()
        Try
            btn0210.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0210.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_btnEfectivo()
        Try
            btn0211.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0211.BackgroundImage = Nothing
        End Try
    End Sub
#End Region
#Region "Botones Derecha 2"
    Private Sub Cargar_btnAsiRep()
        Try
            btn0212.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0212.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_btnAsiNom()
        Try
            btn0213.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0213.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_btnSalir()
        Try
            btn0214.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0214.BackgroundImage = Nothing
        End Try
    End Sub
#End Region
#Region "Botones Derecha 1"
    Private Sub Cargar_boton0()
        Try
            ' The ten digit routines are called in a row with strAdj still pointing to Azul1.png,
            ' so each digit button loads its own Image instance from that same file.
            btn0215.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0215.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton1()
        Try
            btn0216.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0216.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton2()
        Try
            btn0217.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0217.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton3()
        Try
            btn0218.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0218.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton4()
        Try
            btn0219.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0219.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton5()
        Try
            btn0220.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0220.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton6()
        Try
            btn0221.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0221.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton7()
        Try
            btn0222.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0222.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton8()
        Try
            btn0223.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0223.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub Cargar_boton9()
        Try
            btn0224.BackgroundImage = System.Drawing.Image.FromFile(strAdj)
        Catch ex As Exception
            btn0224.BackgroundImage = Nothing
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Clicking btnImg only delegates to Asignar_Boton.
    ''' </summary>
    Private Sub btnImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImg.Click
        Asignar_Boton()
    End Sub
    ''' <summary>
    ''' Opens a file dialog in strPathBtnBas. On OK it records the chosen path in both strAdj and
    ''' strAdjBtn and shows the image as btnImg's background; on cancel nothing but strAdj changes.
    ''' </summary>
    Private Sub Asignar_Boton()
        ' strAdj is cleared first, so after a cancelled dialog it no longer holds the last path
        ' set by Cargar_BotonesBase or Asignar_Pantalla3, while strAdjBtn keeps its previous
        ' value.
        strAdj = ""
        ofd.InitialDirectory = strPathBtnBas
        ' The filter accepts any file, so a non-image can be chosen; that case is handled by the
        ' Catch below.
        ofd.Filter = "all files |*.*"
        Select Case ofd.ShowDialog()
            Case Windows.Forms.DialogResult.OK
                strAdj = ofd.FileName()
                ' strAdjBtn receives the chosen path even when loading the preview fails.
                strAdjBtn = strAdj
                Try
                    ' The image is copied into a new Bitmap and the loaded original is disposed by
                    ' Using, which releases the file that Image.FromFile holds open. The preview
                    ' therefore does not keep the chosen file in use.
                    Using imgTmp As System.Drawing.Image = System.Drawing.Image.FromFile(strAdj)
                        btnImg.BackgroundImage = New System.Drawing.Bitmap(imgTmp)
                    End Using
                Catch ex As Exception
                    btnImg.BackgroundImage = Nothing
                End Try
                ' The caption is cleared whether or not the preview loaded, so a failed load
                ' leaves btnImg blank.
                btnImg.Text = ""
        End Select
    End Sub
End Class
