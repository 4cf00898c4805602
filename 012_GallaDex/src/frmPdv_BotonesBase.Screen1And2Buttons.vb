' Lets the user preview and restyle point-of-sale buttons on three screens of buttons. On load,
' the form finds the Program Files folder, sets the combo boxes, and loads and shows the current
' and original buttons. It then picks a default grey background, resizes the form for the
' resolution and shows the logo. Each screen button's click handler stores its 1-based position in
' intBtn and then calls that screen's Asignar_Pantalla routine. That routine uses intBtn to index
' the per-screen arrays, so intBtn must be set before it runs.
Partial Public Class frmPdv_BotonesBase
    Inherits System.Windows.Forms.Form

    Private Sub frmPdv_BotonesBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' An AMD64 process reads the "programfiles(x86)" variable and any other architecture reads
        ' "programfiles", so strPF names the 32-bit Program Files folder in both cases.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")

        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' cmbNegBla is set to 1 here and to 0 after the buttons load, so its selected index really
        ' changes between the two assignments.
        intPan = 0
        cmbPan.SelectedIndex = 0
        cmbNegBla.SelectedIndex = 1

        ' Fill the colour combo first, then load the current and original button sets, and only
        ' then display them.
        Combo_Colores()

        Call Cargar_Botones()
        Call Cargar_BotonesOriginales()
        Call Exhibir_Botones()

        Try
            ' The default background is the Gris10.png file inside strPathBtnBas, and strAdjBtn
            ' keeps this path as the button default.
            strAdj = strPathBtnBas & "\Gris10.png"
        Catch ex As Exception
            strAdj = Nothing
        End Try

        strAdjBtn = strAdj

        ' These are the final indices at load. Iniciar uses 5 for cmbTamLet and 1 for CmbNorNeg,
        ' so resetting through Iniciar does not give the same font-size and normal/bold settings
        ' as a fresh load.
        intPan = 0
        cmbPan.SelectedIndex = 0
        cmbTamLet.SelectedIndex = 4
        cmbNegBla.SelectedIndex = 0
        CmbNorNeg.SelectedIndex = 0

        Inicializar_Campos()

        'Propiedades del Formulario Según la Resolución
        If mRes = 1 Then

            ' Resizing to mWidht by mHeight happens only when mRes is 1, and the form is
            ' re-centred because resizing can move it off the middle.
            Dim resizeform As New claseResizeForm()
            resizeform.ResizeForm(Me, mWidht, mHeight)

            Me.CenterToScreen()

        End If

        'Exhibir Logo
        Dim CLOG As New claseLogoSierra()
        ' The logo is prepared once, and the picture and icon are then read from it separately.
        CLOG.clase_ExhibeLogo()

        ' Each assignment has its own empty Catch, so a missing picture still lets the icon load,
        ' and neither failure stops the form from opening.
        Try
            PicLogo.Image = CLOG.clase_picLogo1c
        Catch : End Try

        Try
            Me.Icon = CLOG.clase_icon
        Catch : End Try

    End Sub

    ''' <summary>
    ''' Iniciar repeats the load-time reset without resizing or the logo, so it can restore the
    ''' initial state of the editing fields while the form is open.
    ''' </summary>
    Private Sub Iniciar()

        intPan = 0
        cmbPan.SelectedIndex = 0
        cmbNegBla.SelectedIndex = 1

        Combo_Colores()

        Call Cargar_Botones()
        Call Cargar_BotonesOriginales()
        Call Exhibir_Botones()

        Try
            strAdj = strPathBtnBas & "\Gris10.png"
        Catch ex As Exception
            strAdj = Nothing
        End Try

        strAdjBtn = strAdj

        intPan = 0
        cmbPan.SelectedIndex = 0
        cmbTamLet.SelectedIndex = 5
        cmbNegBla.SelectedIndex = 0
        CmbNorNeg.SelectedIndex = 1

        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' intBtn is 1-based and doubles as the index into strIo1 and strTo1 for screen 1, whose
    ''' handlers cover positions 1 to 5.
    ''' </summary>
    Private Sub btn0001_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0001.Click
        intBtn = 1
        Asignar_Pantalla1()
    End Sub

    Private Sub btn0002_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0002.Click
        intBtn = 2
        Asignar_Pantalla1()
    End Sub

    Private Sub btn0003_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0003.Click
        intBtn = 3
        Asignar_Pantalla1()
    End Sub

    Private Sub btn0004_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0004.Click
        intBtn = 4
        Asignar_Pantalla1()
    End Sub

    Private Sub btn0005_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0005.Click
        intBtn = 5
        Asignar_Pantalla1()
    End Sub
    ''' <summary>
    ''' Asignar_Pantalla1 takes one of three paths, and the original-button path returns early so
    ''' the other two are skipped.
    ''' </summary>
    Private Sub Asignar_Pantalla1()

        Dim CBO As Boolean = True

        ' When restoring the original, the stored image is loaded and the text and duplicate boxes
        ' are cleared, so the following steps don't use the user's text or copied style.
        If chkBtnOrig.Checked = CBO Then
            strAdj = strIo1(intBtn)

            chkTxt.Checked = False
            chkDup.Checked = False

            Asignar_BotonPan()

            ' The original text is assigned after Asignar_BotonPan and before Actualizar_Boton, so
            ' the refresh shows both the original image and the original text.
            strTxt = strTo1(intBtn)
            Actualizar_Boton()
            Exit Sub
        End If

        ' With duplicate checked, Leer_Boton runs in place of the colour sync and
        ' Actualizar_Boton; in this branch it is the only call.
        If chkDup.Checked = CBO Then
            Leer_Boton()
        Else
            ' Only 0 and 1 map to combo entries; any other intNegBla leaves cmbNegBla as it is.
            ' For example, intNegBla = 1 selects index 1 before the button is rebuilt.
            Select Case intNegBla
                Case 0 : cmbNegBla.SelectedIndex = 0
                Case 1 : cmbNegBla.SelectedIndex = 1
            End Select

            Asignar_BotonPan()

            Actualizar_Boton()

        End If

    End Sub

    ''' <summary>
    ''' Screen 2 handlers cover positions 1 to 17 and index strIo2 and strTo2 through intBtn.
    ''' </summary>
    Private Sub btn0101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0101.Click
        intBtn = 1
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0102_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0102.Click
        intBtn = 2
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0103.Click
        intBtn = 3
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0104.Click
        intBtn = 4
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0105.Click
        intBtn = 5
        Asignar_Pantalla2()
    End Sub
    Private Sub btn0106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0106.Click
        intBtn = 6
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0107.Click
        intBtn = 7
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0108.Click
        intBtn = 8
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0109_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0109.Click
        intBtn = 9
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0110.Click
        intBtn = 10
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0111.Click
        intBtn = 11
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0112.Click
        intBtn = 12
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0113.Click
        intBtn = 13
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0114.Click
        intBtn = 14
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0115.Click
        intBtn = 15
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0116.Click
        intBtn = 16
        Asignar_Pantalla2()
    End Sub

    Private Sub btn0117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0117.Click
        intBtn = 17
        Asignar_Pantalla2()
    End Sub
    ''' <summary>
    ''' This mirrors Asignar_Pantalla1 with the screen-2 arrays, so a change to the three-path logic
    ''' must be made in both routines.
    ''' </summary>
    Private Sub Asignar_Pantalla2()

        Dim CBO As Boolean = True

        If chkBtnOrig.Checked = CBO Then
            strAdj = strIo2(intBtn)

            chkTxt.Checked = False
            chkDup.Checked = False

            Asignar_BotonPan()

            strTxt = strTo2(intBtn)
            Actualizar_Boton()
            Exit Sub
        End If

        If chkDup.Checked = CBO Then
            Leer_Boton()
        Else
            Select Case intNegBla
                Case 0 : cmbNegBla.SelectedIndex = 0
                Case 1 : cmbNegBla.SelectedIndex = 1
            End Select

            Asignar_BotonPan()

            Actualizar_Boton()

        End If


    End Sub

    ''' <summary>
    ''' The handler names don't match their buttons' roles; the Handles clause decides the binding.
    ''' Buttons btn0201 to btn0213 map to positions 1 to 13 on screen 3.
    ''' </summary>
    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0201.Click
        intBtn = 1
        Asignar_Pantalla3()
    End Sub

    Private Sub btnIzq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0202.Click
        intBtn = 2
        Asignar_Pantalla3()
    End Sub

    Private Sub btnDer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0203.Click
        intBtn = 3
        Asignar_Pantalla3()
    End Sub

    Private Sub btnReord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0204.Click
        intBtn = 4
        Asignar_Pantalla3()

    End Sub
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0205.Click
        intBtn = 5
        Asignar_Pantalla3()
    End Sub

    Private Sub btnMasOpc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0206.Click
        intBtn = 6
        Asignar_Pantalla3()

    End Sub

    Private Sub btnOcuTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0207.Click
        intBtn = 7
        Asignar_Pantalla3()

    End Sub

    Private Sub btnTabIni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0208.Click
        intBtn = 8
        Asignar_Pantalla3()

    End Sub

    Private Sub btnBorCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0209.Click
        intBtn = 9
        Asignar_Pantalla3()
    End Sub

    Private Sub btnTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0210.Click
        intBtn = 10
        Asignar_Pantalla3()
    End Sub

    Private Sub btnEfectivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0211.Click
        intBtn = 11
        Asignar_Pantalla3()
    End Sub

    Private Sub btnAsiRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0212.Click
        intBtn = 12
        Asignar_Pantalla3()
    End Sub

    ''' <summary>
    ''' Position 13 is the last button wired for screen 3.
    ''' </summary>
    Private Sub btnAsiNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0213.Click
        intBtn = 13
        Asignar_Pantalla3()
    End Sub

End Class
