' Drives the permissions panel of the employee form. A role picked in cmbAut loads a string of 0/1
' characters into strVecEmp, and Asignar_Color, Inhabilitar_Reps and Inhabilitar_Reps2 apply it by
' position to the chkOpc array, setting colour, checked state and enabled state. Asignar_CheckBox
' and Exhibir_CheckBox move the same options between the checkboxes and the stored string mVecEmp,
' and their VecEmpPos twins do the same for twenty chkP boxes and mVecEmpPos. Cargar_ChkOpc and
' Cargar_VecEmpPos fill the arrays that every one of these loops walks, so they are needed before
' any of them. The rest formats input fields, links dependent options, grants menu and button
' rights from modOpciones, and deletes all employees with an audit record.
Imports System.Data.SqlClient
Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies a role template in three steps. Each case sets strVecEmp, lets Asignar_Color enable,
    ''' check and colour every option from it, and then adjusts single checkboxes and btnAct by
    ''' hand. Cases 1, 2 and 8 use the same string and the same manual steps. An index outside 0 to
    ''' 9 matches no case, so the position-7 block after End Select reuses whatever strVecEmp
    ''' already held.
    ''' </summary>
    Private Sub cmbAut_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAut.SelectedIndexChanged
        'Autorizaciones
        ' Taken from the first character of the item text, not from SelectedIndex. Inhabilitar_Reps
        ' reads strAut, so it is set before the role cases below.
        strAut = Mid(cmbAut.SelectedItem.ToString, 1, 1)
        Select Case cmbAut.SelectedIndex

            Case 0

                strVecEmp = "0000001000000000000000000000000000000000000000000000000000001000000000000000000000000100000000000000000000000001000000000000000000000000000000000000000"
                Asignar_Color()
                btnAct.Enabled = False
                ' Asignar_Color has just enabled everything, so this call is what disables each
                ' option whose character is "0". Only the options marked "1" in this string stay
                ' editable.
                Inhabilitar_Reps()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = False
                ' chkOpc(61) is chkSolPsw; it is unchecked here whatever the string set for it.
                chkOpc(61).Checked = False
                chkNoSalGte.Enabled = False
                chkCancPed.Enabled = False
                chkCanCtaCer.Enabled = False
                chkModFol.Enabled = False : chkEsp.Enabled = False
                Label2.Enabled = True : chkHorTra.Enabled = True
                chkCaj1.Enabled = False : chkCaj2.Enabled = False

            Case 1

                ' Unlike case 0, this case does not call Inhabilitar_Reps, so every option stays
                ' enabled after Asignar_Color and the string only presets checks and colours.
                strVecEmp = "0001001000000000000000000000010000000000000000001000111000001000000000000000000001000100010000000001000000000001000000000000000000000000000000000000000"
                Asignar_Color()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = False
                chkOpc(61).Checked = False
                chkNoSalGte.Enabled = False
                chkCancPed.Enabled = False
                chkCanCtaCer.Enabled = False
                chkModFol.Enabled = False : chkEsp.Enabled = False
                Label2.Enabled = True : chkHorTra.Enabled = True
                chkCaj1.Enabled = False : chkCaj2.Enabled = False

            Case 2

                strVecEmp = "0001001000000000000000000000010000000000000000001000111000001000000000000000000001000100010000000001000000000001000000000000000000000000000000000000000"
                Asignar_Color()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = False
                chkOpc(61).Checked = False
                chkNoSalGte.Enabled = False
                chkCancPed.Enabled = False
                chkCanCtaCer.Enabled = False
                chkModFol.Enabled = False : chkEsp.Enabled = False
                Label2.Enabled = True : chkHorTra.Enabled = True
                chkCaj1.Enabled = False : chkCaj2.Enabled = False

            Case 3

                ' The frames are switched off before Inhabilitar_Reps disables every option whose
                ' character is "0". That call also disables chkOpc(84), which is chkProRep.
                strVecEmp = "0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
                Asignar_Color()
                fraChkBox.Enabled = False : fraChkBtn.Enabled = False : fraChkBtn2.Enabled = False
                btnAct.Enabled = False
                Inhabilitar_Reps()
                ' These must come after Inhabilitar_Reps, which would otherwise leave chkProRep
                ' disabled. This makes chkProRep the one option panel control the user can change
                ' for this role.
                fraChkBox.Enabled = True : chkProRep.Enabled = True
                chkEnvRes.Enabled = False
                chkNoSalGte.Enabled = False
                chkCancPed.Enabled = False
                chkModFol.Enabled = False
                chkEsp.Enabled = False
                chkCanCtaCer.Enabled = False
                Label2.Enabled = False : chkHorTra.Enabled = False
                chkCaj1.Enabled = False : chkCaj2.Enabled = False

            Case 4

                ' The manual steps match cases 1, 2 and 8 except that the two cashier boxes
                ' chkCaj1 and chkCaj2 are left enabled.
                strVecEmp = "0101101000000000000000000000010000000000000000001000111010011000000000000001000001000100010000100001000000000001000000000000000000000000000000000000000"
                Asignar_Color()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = False
                chkOpc(61).Checked = False
                chkNoSalGte.Enabled = False
                chkCancPed.Enabled = False
                chkCanCtaCer.Enabled = False
                chkModFol.Enabled = False : chkEsp.Enabled = False
                Label2.Enabled = True : chkHorTra.Enabled = True
                chkCaj1.Enabled = True : chkCaj2.Enabled = True

            Case 5

                ' Besides the cashier boxes, this case leaves chkCancPed and chkEsp enabled.
                strVecEmp = "0101101000000000000000011111111111100000000010001111111111011000000110010001000101000101010000100001001111000001000010000000000000000000000001000000000"
                Asignar_Color()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = False
                chkOpc(61).Checked = False
                chkNoSalGte.Enabled = False
                chkCancPed.Enabled = True
                chkModFol.Enabled = False : chkEsp.Enabled = True
                chkCanCtaCer.Enabled = False
                Label2.Enabled = True : chkHorTra.Enabled = True
                chkCaj1.Enabled = True : chkCaj2.Enabled = True

            Case 6

                ' Same string and frame lock as case 3, but fraChkBox and chkProRep are not
                ' re-enabled afterwards, so no option can be changed.
                strVecEmp = "0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
                Asignar_Color()
                fraChkBox.Enabled = False : fraChkBtn.Enabled = False : fraChkBtn2.Enabled = False
                btnAct.Enabled = False
                Inhabilitar_Reps()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = False
                chkNoSalGte.Enabled = False
                chkCancPed.Enabled = False
                chkCanCtaCer.Enabled = False
                Label2.Enabled = False
                chkModFol.Enabled = False : chkEsp.Enabled = False
                chkHorTra.Enabled = False
                chkCaj1.Enabled = False : chkCaj2.Enabled = False
            Case 7
                ' This case uses two strings. This first one decides Enabled, through
                ' Asignar_Color and Inhabilitar_Reps. The second string only rechecks and
                ' recolours through Inhabilitar_Reps2, leaving Enabled alone, so an option can be
                ' editable because of the first string yet start unchecked because of the second.
                strVecEmp = "0000000000111111000111110111101010111011111111110000000000000000000000000000000000000000000000000000010101111110000001111011100000000000000000000000000"
                Asignar_Color()
                fraChkBox.Enabled = False : fraChkBtn.Enabled = False : fraChkBtn2.Enabled = False
                btnAct.Enabled = False
                Label2.Enabled = False : Inhabilitar_Reps()
                chkHorTra.Enabled = False
                chkCaj1.Enabled = False : chkCaj2.Enabled = False
                ' This second string is also the one the position-7 block after End Select reads
                ' for this role.
                strVecEmp = "0000000000000000000000000110000000001001000000000000000000000000000000000000000000000000000000000000000000000110000000000000100000000000000000000000000"
                Inhabilitar_Reps2()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = True
                chkNoSalGte.Enabled = False : chkCancPed.Enabled = False
                chkCanCtaCer.Enabled = False
                chkModFol.Enabled = False : chkEsp.Enabled = False
                Label2.Enabled = False : chkHorTra.Enabled = False
                chkCaj1.Enabled = False : chkCaj2.Enabled = False

            Case 8

                strVecEmp = "0001001000000000000000000000010000000000000000001000111000001000000000000000000001000100010000000001000000000001000000000000000000000000000000000000000"
                Asignar_Color()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = False
                chkOpc(61).Checked = False
                chkNoSalGte.Enabled = False
                chkCancPed.Enabled = False
                chkCanCtaCer.Enabled = False
                chkModFol.Enabled = False : chkEsp.Enabled = False
                Label2.Enabled = True : chkHorTra.Enabled = True
                chkCaj1.Enabled = False : chkCaj2.Enabled = False

            Case 9

                ' This case makes no Inhabilitar_Reps call, so all options stay editable, and it
                ' is the only case that enables chkNoSalGte, chkCanCtaCer and chkModFol.
                strVecEmp = "0011011111111111111111111111111111111111111111111111111101011111010110010110111101101111111111000001111111011001000111111010100111110000011110001110011"
                Asignar_Color()
                chkProRep.Enabled = False
                chkEnvRes.Enabled = False
                chkOpc(61).Checked = False
                chkNoSalGte.Enabled = True
                chkCancPed.Enabled = True
                chkCanCtaCer.Enabled = True
                chkModFol.Enabled = True : chkEsp.Enabled = True
                Label2.Enabled = True : chkHorTra.Enabled = True
                chkCaj1.Enabled = True : chkCaj2.Enabled = True

        End Select
        ' Reapplies character 7 to chkOpc(7), which is chkTarReqParEnt, after the case steps.
        ' Setting its Checked to True fires chkTarReqParEnt_CheckedChanged, which unchecks
        ' chkHueDigReq.
        Select Case Mid(strVecEmp, 7, 1)
            Case "0"
                chkOpc(7).ForeColor = System.Drawing.Color.Red
                chkOpc(7).Checked = False
            Case "1"
                chkOpc(7).ForeColor = System.Drawing.Color.Green
                chkOpc(7).Checked = True
        End Select
        Verifica_Opc27()
    End Sub

    ''' <summary>
    ''' Builds a string of intMaxOpc zeros. Asignar_Color then unchecks every option and paints it
    ''' red, and Inhabilitar_Reps disables it; when strAut is "7", chkRep07 still ends enabled.
    ''' </summary>
    Private Sub Inhabilitar_Todo()
        strVecEmp = StrDup(intMaxOpc, "0")
        Asignar_Color()
        Inhabilitar_Reps()
    End Sub
    
    ''' <summary>
    ''' Binds each permission checkbox to an index in chkOpc, and that index is the character
    ''' position the role strings and mVecEmp use for the option. Reordering these lines therefore
    ''' changes which character controls which box. Index 151 is the exception: Asignar_CheckBox and
    ''' Exhibir_CheckBox store it at character 198.
    ''' </summary>
    Private Sub Cargar_ChkOpc()
        chkOpc(1) = chkNoExhPluAlCob
        chkOpc(2) = chkHabCtaAut
        chkOpc(3) = chkHabTrfCta
        chkOpc(4) = chkPrePerNot
        chkOpc(5) = chkAutCobCta
        chkOpc(6) = chkAutCanPlu
        chkOpc(7) = chkTarReqParEnt
        chkOpc(8) = chkHabCerApl
        chkOpc(9) = chkHabSepNot
        chkOpc(10) = chkHabPluEsp
        chkOpc(11) = chkRep01
        chkOpc(12) = chkRep02
        chkOpc(13) = chkRep03
        chkOpc(14) = chkRep04
        chkOpc(15) = chkRep05
        chkOpc(16) = chkRep06
        chkOpc(17) = chkRep07
        chkOpc(18) = chkRep08
        chkOpc(19) = chkRep09
        chkOpc(20) = chkRep10
        chkOpc(21) = chkRep11
        chkOpc(22) = chkRep12
        chkOpc(23) = chkRep13
        chkOpc(24) = chkRep14
        chkOpc(25) = chkRep15
        chkOpc(26) = chkRep16
        chkOpc(27) = chkRep17
        chkOpc(28) = chkRep18
        chkOpc(29) = chkRep19
        chkOpc(30) = chkRep20
        chkOpc(31) = chkRep21
        chkOpc(32) = chkRep22
        chkOpc(33) = chkRep23
        chkOpc(34) = chkRep24
        chkOpc(35) = chkRep25
        chkOpc(36) = chkRep26
        chkOpc(37) = chkRep27
        chkOpc(38) = chkRep28
        chkOpc(39) = chkRep29
        chkOpc(40) = chkRep30
        chkOpc(41) = chkRep31
        chkOpc(42) = chkRep32
        chkOpc(43) = chkRep33
        chkOpc(44) = chkRep34
        chkOpc(45) = chkRep35
        chkOpc(46) = chkRep36
        chkOpc(47) = chkRep37
        chkOpc(48) = chkRep38
        chkOpc(49) = chkRep39
        chkOpc(50) = chkHabCre
        chkOpc(51) = chkHabCtaAbi
        chkOpc(52) = chkHabVtaTel
        chkOpc(53) = chkHabImp
        chkOpc(54) = chkHabReo
        chkOpc(55) = chkHabPer
        chkOpc(56) = chkHabNot
        chkOpc(57) = chkRegActa
        chkOpc(58) = chkMemo
        chkOpc(59) = chkImpUnaVez
        chkOpc(60) = chkHabImpDup
        chkOpc(61) = chkSolPsw
        chkOpc(62) = chkInvIni
        chkOpc(63) = chkPluAgo
        chkOpc(64) = chkHabMinApl
        chkOpc(65) = chkHabPrac
        chkOpc(66) = chkHabLibConEmp
        chkOpc(67) = chkAbrCie
        chkOpc(68) = chkImpConsol
        chkOpc(69) = chkVarNotEnUna
        chkOpc(70) = chkNoExhCta
        chkOpc(71) = chkNoExhPluPag
        chkOpc(72) = chkPerAltModCli
        chkOpc(73) = chkAutModCre
        chkOpc(74) = chkCancCta
        chkOpc(75) = chkAdmMesas
        chkOpc(76) = chkESEfectivo
        chkOpc(77) = chkCerDet
        chkOpc(78) = chkPunDet
        chkOpc(79) = chkBasMan
        chkOpc(80) = chkArqCaj
        chkOpc(81) = chkSolArq

        chkOpc(82) = chkConRecetas
        chkOpc(83) = chkAsigPro
        chkOpc(84) = chkProRep
        chkOpc(85) = chkAltHue
        chkOpc(86) = chkHueDigReq
        chkOpc(87) = chkPluTie
        chkOpc(88) = chkFac
        chkOpc(89) = chkRepDiaAnt
        chkOpc(90) = chkAsiNom
        chkOpc(91) = chkRedImp
        chkOpc(92) = chkTabPre
        chkOpc(93) = chkModTip
        chkOpc(94) = chkSalEmp
        chkOpc(95) = chkAbrCaj
        chkOpc(96) = chkNoEfeExa
        chkOpc(97) = chkNoSalGte
        chkOpc(98) = chkCancPed
        chkOpc(99) = chkCanCtaCer
        chkOpc(100) = chkRep40
        chkOpc(101) = chkRep41
        chkOpc(102) = chkRep42
        chkOpc(103) = chkRep43
        chkOpc(104) = chkRep44
        chkOpc(105) = chkRep45
        chkOpc(106) = chkRep46
        chkOpc(107) = chkEnvRes
        chkOpc(108) = chkRep47
        chkOpc(109) = chkRep48
        chkOpc(110) = chkRep49
        chkOpc(111) = chkRep50
        chkOpc(112) = chkHorTra
        chkOpc(113) = chkModFol
        chkOpc(114) = chkCaj1
        chkOpc(115) = chkCaj2
        chkOpc(116) = chkEdoCta
        chkOpc(117) = chkEmail
        chkOpc(118) = chk16Alert
        chkOpc(119) = chk17Alert
        chkOpc(120) = chk47Alert
        chkOpc(121) = chk49Alert
        chkOpc(122) = chkEsp
        chkOpc(123) = chkAudTie
        chkOpc(124) = chkTrab
        chkOpc(125) = chkCompVta
        chkOpc(126) = chkNoTur
        chkOpc(127) = chkImpTod
        chkOpc(128) = chkResMes
        chkOpc(129) = chkActZon
        chkOpc(130) = chkRepEje
        chkOpc(131) = chkReserva
        chkOpc(132) = chkAutCorSku
        chkOpc(133) = chkNoValEfe
        chkOpc(134) = chkExhCat

        chkOpc(135) = chkReEnv
        chkOpc(136) = chkNoSal
        chkOpc(137) = chkNoCorPlu
        chkOpc(138) = chkAltRes
        chkOpc(139) = chkAltSku
        chkOpc(140) = chkAudCob
        chkOpc(141) = chkAutDscPlu
        chkOpc(142) = chkAbrCajOpc

        chkOpc(143) = chk06Sc
        chkOpc(144) = chkSolTar
        chkOpc(145) = chkVtaEmp
        chkOpc(146) = chkVtaTot
        chkOpc(147) = chkSolCms
        chkOpc(148) = chkGraVta
        chkOpc(149) = chkConPun

        chkOpc(150) = chkAltPlu
        chkOpc(151) = chkNoImp

    End Sub
    Private Sub Proceso_BorrarTodo()

        Beep()
        ' MessageBoxDefaultButton.Button2 makes No the default answer. The TRUNCATE branch runs
        ' only when Yes is clicked.
        Respuesta = MessageBox.Show("¿ Desea borrar todos los empleados ? " & vbCr & vbCr & "Confirmar...", "Borrar todos los empleados...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then

            strEmp = "TRUNCATE TABLE PdvEmp "
            ' The statement is placed both in dapEmp.DeleteCommand and in strDatos, and
            ' Actualiza_datos is then called to run it.
            dapEmp.DeleteCommand = New SqlCommand(strEmp, cnnBDEmp)
            strDatos = strEmp
            Actualiza_datos()
            ' Registra_seguridad reads strTipo and strActividad, so both are set before the call.
            strTipo = "P"
            strActividad = "Proceso automático:  Fueron borrados todos los empleados " & davEmp.Count.ToString
            Registra_seguridad()
            Beep()
            MessageBox.Show("Todos los empleados fueron borrados  " & davEmp.Count.ToString, "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
        ' Runs whether or not the deletion was confirmed.
        Inicializar_Campos()

    End Sub

    ''' <summary>
    ''' Copies the logged-in user's number and trimmed name from the module values into claRegSeg,
    ''' adds the caller's strTipo and trimmed strActividad, and asks claRegSeg to record the entry.
    ''' </summary>
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    Private Sub chkBorTodo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBorTodo.CheckedChanged

        ' The delete-all toolbar button is usable only while chkBorTodo is checked.
        If chkBorTodo.Checked = True Then

            CortarToolStripButton.Enabled = True

        Else

            CortarToolStripButton.Enabled = False

        End If

    End Sub

    ''Marca o desmarca todas las opciones de acuerdo al estado del botón
    Private Sub btnAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAct.Click

        ' bolAct records which way the next click goes, and the button text shows it. False checks
        ' every option and flips bolAct to True; True unchecks them and flips it back. Disabled
        ' options are skipped, so the limits a role set stay in place.
        Select Case bolAct
            ''En este estado se marcan todas las opciones
            Case False
                For intI = 1 To intMaxOpc
                    If chkOpc(intI).Enabled = True Then
                        chkOpc(intI).Checked = True
                    End If
                Next
                bolAct = True
                btnAct.Text = "Inactivar Todo"
                ''En este estado se desmarcan todas las opciones
            Case True
                For intI = 1 To intMaxOpc
                    If chkOpc(intI).Enabled = True Then
                        chkOpc(intI).Checked = False
                    End If
                Next
                bolAct = False
                btnAct.Text = "Activar Todo"
        End Select
        ' chkOpc(122), which is chkEsp, ends unchecked after either direction; Asignar_CheckBox
        ' and Exhibir_CheckBox enforce the same for that position.
        chkOpc(122).Checked = False
    End Sub

    ''' <summary>
    ''' Writes each option as "1" or "0" into mVecEmp at the character matching its index, except
    ''' index 151, which goes to character 198. For example, a checked chkOpc(5) sets character 5 to
    ''' "1". Mid assignment overwrites in place and never lengthens the string, so mVecEmp must
    ''' already hold at least 198 characters.
    ''' </summary>
    Private Sub Asignar_CheckBox()

        'Asigna valores a la cadena de acuerdo al estado de los CheckBox
        For intI = 1 To intMaxOpc
            Select Case intI
                Case 151
                    If chkOpc(intI).Checked = True Then
                        Mid(mVecEmp, 198, 1) = "1"
                    Else
                        Mid(mVecEmp, 198, 1) = "0"
                    End If
                Case Else
                    If chkOpc(intI).Checked = True Then
                        Mid(mVecEmp, intI, 1) = "1"
                    Else
                        Mid(mVecEmp, intI, 1) = "0"
                    End If
            End Select
        Next
        ' Character 122 is always saved as "0", whatever chkEsp shows.
        Mid(mVecEmp, 122, 1) = "0"
    End Sub

    ''' <summary>
    ''' Saves the twenty chkP boxes into mVecEmpPos one character each. As with mVecEmp, the string
    ''' must already be long enough for every position.
    ''' </summary>
    Private Sub Asignar_CheckBoxVecEmpPos()

        'Asigna valores a la cadena de acuerdo al estado de los CheckBox
        For intI = 1 To intMaxVecEmpPos   '20 posiciones
            If chkVecEmpPos(intI).Checked = "1" Then
                Mid(mVecEmpPos, intI, 1) = "1"
            Else
                Mid(mVecEmpPos, intI, 1) = "0"
            End If
        Next

    End Sub


    ''' <summary>
    ''' Reverse of Asignar_CheckBox, using the same index-151-to-character-198 mapping. Only a "1"
    ''' checks a box; any other character unchecks it, including positions past the end of mVecEmp,
    ''' where Mid returns an empty string.
    ''' </summary>
    Private Sub Exhibir_CheckBox()

        'Asigna los valores de la cadena a los CheckBox
        For intI = 1 To intMaxOpc
            Select Case intI
                Case 151
                    If Mid(mVecEmp, 198, 1) = "1" Then
                        chkOpc(intI).Checked = True
                    Else
                        chkOpc(intI).Checked = False
                    End If
                Case Else
                    If Mid(mVecEmp, intI, 1) = "1" Then
                        chkOpc(intI).Checked = True
                    Else
                        chkOpc(intI).Checked = False
                    End If
            End Select
        Next
        chkOpc(122).Checked = False
    End Sub

    ''' <summary>
    ''' Reverse of Asignar_CheckBoxVecEmpPos: each chkP box is checked only when its character in
    ''' mVecEmpPos is "1".
    ''' </summary>
    Private Sub Exhibir_CheckBoxVecEmpPos()

        'Asigna los valores de la cadena a los CheckBox
        For intI = 1 To intMaxVecEmpPos  '20 posiciones
            If Mid(mVecEmpPos, intI, 1) = "1" Then
                chkVecEmpPos(intI).Checked = True
            Else
                chkVecEmpPos(intI).Checked = False
            End If
        Next

    End Sub
    ''' <summary>
    ''' Unchecks every option but leaves colours and Enabled as they were.
    ''' </summary>
    Private Sub Asignar_False()

        'Desmarca todos los CheckBox
        For intI = 1 To intMaxOpc
            chkOpc(intI).Checked = False
        Next

    End Sub

    Private Sub Asignar_FalseVecEmpPos()

        'Desmarca todos los CheckBox
        For intI = 1 To intMaxVecEmpPos   '20 posiciones
            chkVecEmpPos(intI).Checked = False
        Next

    End Sub

    ''' <summary>
    ''' First re-enables both frames, every option and btnAct, so each role starts from a fully
    ''' enabled panel. Then a "0" paints the box red and unchecks it, and a "1" paints it green and
    ''' checks it. Any other character, or a position past the end of strVecEmp, leaves that box as
    ''' it was.
    ''' </summary>
    Private Sub Asignar_Color()

        fraChkBox.Enabled = True : fraChkBtn.Enabled = True : fraChkBtn2.Enabled = True
        Habilitar_Todo()
        btnAct.Enabled = True

        'Pinta el color dependiendo del valor de la cadena
        For intI = 1 To intMaxOpc
            Select Case Mid(strVecEmp, intI, 1)
                Case "0"
                    chkOpc(intI).ForeColor = System.Drawing.Color.Red
                    chkOpc(intI).Checked = False
                Case "1"
                    chkOpc(intI).ForeColor = System.Drawing.Color.Green
                    chkOpc(intI).Checked = True
            End Select
        Next

    End Sub


    ''' <summary>
    ''' Sets Enabled from strVecEmp without touching Checked: "0" disables, "1" enables. The
    ''' chkRep07 caption is reset first, so only the strAut "7" branch relabels it. In that branch
    ''' every "0" position re-enables chkRep07 (chkOpc(17)). If character 17 is "0", the box is
    ''' disabled and then re-enabled in the same pass, so with any "0" in the string it ends
    ''' enabled.
    ''' </summary>
    Private Sub Inhabilitar_Reps()

        chkRep07.Text = "07  Venta de Plus por Pos"
        'Habilita o inhabilita los CheckBox de acuerdo a la cadena
        For intI = 1 To intMaxOpc
            Select Case Mid(strVecEmp, intI, 1)
                Case "0"
                    chkOpc(intI).Enabled = False
                    If strAut = "7" Then
                        chkRep07.Enabled = True
                        chkRep07.Text = "07  Venta de meseros por Pos"
                    End If
                Case "1"
                    chkOpc(intI).Enabled = True
            End Select
        Next
    End Sub

    Private Sub Habilitar_Todo()

        'Habilita todos los CheckBox
        For intI = 1 To intMaxOpc
            chkOpc(intI).Enabled = True
        Next


    End Sub
    ''' <summary>
    ''' Changes only Checked and colour, never Enabled. It is the colouring loop of Asignar_Color
    ''' without the re-enabling step, which lets case 7 apply a second string without changing which
    ''' boxes are editable.
    ''' </summary>
    Private Sub Inhabilitar_Reps2()

        'Marca los CheckBox de acuerdo a la cadena
        For intI = 1 To intMaxOpc
            Select Case Mid(strVecEmp, intI, 1)
                Case "0"
                    chkOpc(intI).ForeColor = System.Drawing.Color.Red
                    chkOpc(intI).Checked = False
                Case "1"
                    chkOpc(intI).ForeColor = System.Drawing.Color.Green
                    chkOpc(intI).Checked = True
            End Select
        Next
    End Sub

    ''' <summary>
    ''' This handler and the next keep the two options mutually exclusive.
    ''' </summary>
    Private Sub chkTarReqParEnt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTarReqParEnt.CheckedChanged

        If chkTarReqParEnt.Checked Then
            chkHueDigReq.Checked = False
        End If

    End Sub
    'chkHueDigReq
    Private Sub chkHueDigReq_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHueDigReq.CheckedChanged

        If chkHueDigReq.Checked Then
            chkTarReqParEnt.Checked = False
        End If
    End Sub

    Private Sub chkAsigPro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAsigPro.CheckedChanged

    End Sub
    ''' <summary>
    ''' The checkbox relabels itself "Promotor" when unchecked and "Repartidor" when checked, and
    ''' chkAsigPro's tooltip follows the same text.
    ''' </summary>
    Private Sub chkProRep_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProRep.CheckedChanged

        Select Case chkProRep.Checked
            Case False
                chkProRep.Text = "Promotor"
                ToolTip1.SetToolTip(chkAsigPro, "Promotor")
            Case True
                chkProRep.Text = "Repartidor"
                ToolTip1.SetToolTip(chkAsigPro, "Repartidor")
        End Select

    End Sub

    Private Sub txtMaxEfe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaxEfe.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                ' The implicit conversion of the text to a decimal fails on an empty box, a lone
                ' "-" or a second ".", and the Catch turns those cases into 0. The Format call
                ' then rewrites the text with two decimals, so "12.5" becomes "12.50" and an empty
                ' box becomes "0.00".
                Try
                    decMaxEfe = txtMaxEfe.Text
                Catch ex As Exception
                    decMaxEfe = 0
                End Try

                txtMaxEfe.Text = Format(decMaxEfe, "##0.00")
                cmbAut.Focus()
        End Select
    End Sub

    Private Sub txtMaxEfe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxEfe.KeyPress
        ' Enter, Tab and Escape characters are marked handled so they are not inserted into the
        ' text. The digit filter below still lets several "." or "-" through, which the parse in
        ' KeyDown and LostFocus then turns into 0.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            'Permite números negativos, Key.e.point(.)
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtMaxEfe_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxEfe.LostFocus

        ' Applies the same parse and two-decimal formatting when the field loses focus, so
        ' decMaxEfe matches the text even if the user leaves without pressing Enter.
        Try
            decMaxEfe = txtMaxEfe.Text
        Catch ex As Exception
            decMaxEfe = 0
        End Try
        txtMaxEfe.Text = Format(decMaxEfe, "##0.00")

    End Sub

    Private Sub chkHabVtaTel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHabVtaTel.CheckedChanged
        ' Checking chkHabVtaTel forces chkHabCtaAut on, and the next handler unchecks chkHabVtaTel
        ' whenever chkHabCtaAut is cleared, so chkHabVtaTel is never left checked without
        ' chkHabCtaAut. Each handler acts in one direction only, so the two do not loop.
        If chkHabVtaTel.Checked Then
            chkHabCtaAut.Checked = True
        End If
    End Sub

    Private Sub chkHabCtaAut_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHabCtaAut.CheckedChanged
        If chkHabCtaAut.Checked = False Then
            chkHabVtaTel.Checked = False
        End If
    End Sub

    Private Sub Carga_controles()

        ' ctrlMenu slot 1 is the consult-employees menu item; Autoriza_Opciones indexes the same
        ' array, so this must run first.
        ctrlMenu(1) = ConsultarEmpleadosToolStripMenuItem

    End Sub

    Private Sub Autoriza_Opciones()

        ' Walks the menu slots up to intMaxMnu, but only slot 1 has a case, pairing it with
        ' character 27 of modOpciones. intAut and intJ are passed to Autoriza_opcion through
        ' shared fields, so both are set before the call.
        For intJ = 1 To intMaxMnu
            Select Case intJ
                Case 1
                    intAut = 27
                    Autoriza_opcion()
            End Select
        Next

    End Sub

    Private Sub Autoriza_opcion()

        ' Enables the menu item only when the selected character of modOpciones is "1"; any other
        ' character, or a string too short to reach it, disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    Private Sub Autoriza_botones()

        'Botón Calendario
        If Mid(modOpciones, 62, 1) = "1" Then
            CalendarioToolStripButton.Enabled = True
        Else
            CalendarioToolStripButton.Enabled = False
        End If

    End Sub

    Private Sub chkAutCobCta_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutCobCta.CheckedChanged
        ' chkAbrCaj mirrors chkAutCobCta and is disabled in both states, so this handler, not the
        ' user, sets it.
        Select Case chkAutCobCta.Checked
            Case False
                chkAbrCaj.Checked = False
                chkAbrCaj.Enabled = False
            Case True
                chkAbrCaj.Checked = True
                chkAbrCaj.Enabled = False
        End Select
    End Sub

    Private Sub Cargar_VecEmpPos()

        ' Fills chkVecEmpPos slots 1 to 20 with chkP1 to chkP20, the array the VecEmpPos loops
        ' walk.
        chkVecEmpPos(1) = chkP1
        chkVecEmpPos(2) = chkP2
        chkVecEmpPos(3) = chkP3
        chkVecEmpPos(4) = chkP4
        chkVecEmpPos(5) = chkP5
        chkVecEmpPos(6) = chkP6
        chkVecEmpPos(7) = chkP7
        chkVecEmpPos(8) = chkP8
        chkVecEmpPos(9) = chkP9
        chkVecEmpPos(10) = chkP10
        chkVecEmpPos(11) = chkP11
        chkVecEmpPos(12) = chkP12
        chkVecEmpPos(13) = chkP13
        chkVecEmpPos(14) = chkP14
        chkVecEmpPos(15) = chkP15
        chkVecEmpPos(16) = chkP16
        chkVecEmpPos(17) = chkP17
        chkVecEmpPos(18) = chkP18
        chkVecEmpPos(19) = chkP19
        chkVecEmpPos(20) = chkP20

    End Sub

    Private Sub txtDup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDup.KeyDown
        Select Case e.KeyCode
            Case Keys.Return, Keys.Down
                ' Non-empty text is left-padded with zeros to four characters, so "7" becomes
                ' "0007" and "123" becomes "0123"; an empty box keeps the focus instead.
                If Len(txtDup.Text) <> 0 Then
                    txtDup.Text = StrDup(4 - Len(txtDup.Text), "0") & txtDup.Text
                Else
                    txtDup.Focus()
                End If
        End Select
    End Sub

End Class
