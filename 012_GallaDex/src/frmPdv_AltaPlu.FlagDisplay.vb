' Spreads the positional flag string held in the form field strVecPlu across the form's check
' boxes, combo text boxes and lbl labels, and separately looks up a name for the key in strTabX
' from table PdvTbt. Exhibir_VecPlu only reads strVecPlu and writes controls, except that it also
' leaves the decoded combo codes in the form fields strCmb1 to strCmb4. Leer_Tablero runs a
' parameterized query over the form's cnnBDTab connection and reports its result through lblTab
' and the bolExisteTab flag. Callers must fill strVecPlu before the first method and strTabX
' before the second, and cnnBDTab must already be open because the reader is executed directly on
' it.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports ClsLeerIni

Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field is read by fixed 1-based position with Mid, so the layout is: single "0"/"1"
    ''' flags at positions 1 to 6 and 8 to 53, four 3-character codes at 54 to 65, seven 5-character
    ''' values at 66 to 100, then single flags again at 101 to 115. Some controls are left
    ''' unchanged: those whose character is neither "0" nor "1", and those whose position lies past
    ''' the end of a short string, where Mid returns "". Previously shown values therefore survive
    ''' rather than being cleared.
    ''' </summary>
    Private Sub Exhibir_VecPlu()
        ' One local per flag holds the single character taken from strVecPlu; the numbering
        ' follows the check box order, not always the string position (strChk55 reads position
        ' 101).
        Dim strChk1 As String
        Dim strChk2 As String
        Dim strChk3 As String
        Dim strChk4 As String
        Dim strChk5 As String
        Dim strChk6 As String
        Dim strChk8 As String
        Dim strChk9 As String
        Dim strChk10 As String
        Dim strChk11 As String
        Dim strChk12 As String
        Dim strChk13 As String
        Dim strChk14 As String
        Dim strChk15 As String
        Dim strChk16 As String
        Dim strChk17 As String
        Dim strChk18 As String
        Dim strChk19 As String
        Dim strChk20 As String
        Dim strChk21 As String
        Dim strChk22 As String
        Dim strChk23 As String
        Dim strChk24 As String
        Dim strChk25 As String
        Dim strChk26 As String
        Dim strChk27 As String
        Dim strChk28 As String
        Dim strChk29 As String
        Dim strChk30 As String
        Dim strChk31 As String
        Dim strChk32 As String
        Dim strChk33 As String
        Dim strChk34 As String
        Dim strChk35 As String
        Dim strChk36 As String
        Dim strChk37 As String
        Dim strChk38 As String
        Dim strChk39 As String
        Dim strChk40 As String
        Dim strChk41 As String
        Dim strChk42 As String
        Dim strChk43 As String
        Dim strChk44 As String
        Dim strChk45 As String
        Dim strChk46 As String
        Dim strChk47 As String
        Dim strChk48 As String
        Dim strChk49 As String
        Dim strChk50 As String
        Dim strChk51 As String
        Dim strChk52 As String
        Dim strChk53 As String

        Dim strChk55 As String
        Dim strChk56 As String
        Dim strChk57 As String
        Dim strChk58 As String
        Dim strChk59 As String
        Dim strChk60 As String
        Dim strChk61 As String
        Dim strChk62 As String
        Dim strChk63 As String
        Dim strChk64 As String
        Dim strChk65 As String

        ' Example: if strVecPlu starts with "10", chkSolProp becomes checked here and chkSolPerAut
        ' unchecked in the next block.
        strChk1 = Mid(strVecPlu, 1, 1)
        If strChk1 = "0" Then
            chkSolProp.Checked = False
        ElseIf strChk1 = "1" Then
            chkSolProp.Checked = True
        End If

        strChk2 = Mid(strVecPlu, 2, 1)
        If strChk2 = "0" Then
            chkSolPerAut.Checked = False
        ElseIf strChk2 = "1" Then
            chkSolPerAut.Checked = True
        End If

        strChk3 = Mid(strVecPlu, 3, 1)
        If strChk3 = "0" Then
            chkNotDup.Checked = False
        ElseIf strChk3 = "1" Then
            chkNotDup.Checked = True
        End If

        strChk4 = Mid(strVecPlu, 4, 1)
        If strChk4 = "0" Then
            chkInvLin.Checked = False
        ElseIf strChk4 = "1" Then
            chkInvLin.Checked = True
        End If

        strChk5 = Mid(strVecPlu, 5, 1)
        If strChk5 = "0" Then
            chkPluAgo.Checked = False
        ElseIf strChk5 = "1" Then
            chkPluAgo.Checked = True
        End If

        strChk6 = Mid(strVecPlu, 6, 1)
        If strChk6 = "0" Then
            chkPagMayDeb.Checked = False
        ElseIf strChk6 = "1" Then
            chkPagMayDeb.Checked = True
        End If

        ' Jumps from position 6 to 8; whatever character sits at position 7 drives no control on
        ' this form.
        strChk8 = Mid(strVecPlu, 8, 1)
        If strChk8 = "0" Then
            chkVel.Checked = False
        ElseIf strChk8 = "1" Then
            chkVel.Checked = True
        End If

        strChk9 = Mid(strVecPlu, 9, 1)
        If strChk9 = "0" Then
            chkRedEnt.Checked = False
        ElseIf strChk9 = "1" Then
            chkRedEnt.Checked = True
        End If

        strChk10 = Mid(strVecPlu, 10, 1)
        If strChk10 = "0" Then
            chkSolPesBas.Checked = False
        ElseIf strChk10 = "1" Then
            chkSolPesBas.Checked = True
        End If

        ' Positions 11 through 17 drive chkDom first and then chkLun to chkSab. The 5-character
        ' block further down uses a different order, with lblDom last at position 96.
        strChk11 = Mid(strVecPlu, 11, 1)
        If strChk11 = "0" Then
            chkDom.Checked = False
        ElseIf strChk11 = "1" Then
            chkDom.Checked = True
        End If

        strChk12 = Mid(strVecPlu, 12, 1)
        If strChk12 = "0" Then
            chkLun.Checked = False
        ElseIf strChk12 = "1" Then
            chkLun.Checked = True
        End If

        strChk13 = Mid(strVecPlu, 13, 1)
        If strChk13 = "0" Then
            chkMar.Checked = False
        ElseIf strChk13 = "1" Then
            chkMar.Checked = True
        End If

        strChk14 = Mid(strVecPlu, 14, 1)
        If strChk14 = "0" Then
            chkMie.Checked = False
        ElseIf strChk14 = "1" Then
            chkMie.Checked = True
        End If

        strChk15 = Mid(strVecPlu, 15, 1)
        If strChk15 = "0" Then
            chkJue.Checked = False
        ElseIf strChk15 = "1" Then
            chkJue.Checked = True
        End If

        strChk16 = Mid(strVecPlu, 16, 1)
        If strChk16 = "0" Then
            chkVie.Checked = False
        ElseIf strChk16 = "1" Then
            chkVie.Checked = True
        End If

        strChk17 = Mid(strVecPlu, 17, 1)
        If strChk17 = "0" Then
            chkSab.Checked = False
        ElseIf strChk17 = "1" Then
            chkSab.Checked = True
        End If

        strChk18 = Mid(strVecPlu, 18, 1)
        If strChk18 = "0" Then
            chkSolTarjCre.Checked = False
        ElseIf strChk18 = "1" Then
            chkSolTarjCre.Checked = True
        End If

        strChk19 = Mid(strVecPlu, 19, 1)
        If strChk19 = "0" Then
            chkSujPagCms.Checked = False
        ElseIf strChk19 = "1" Then
            chkSujPagCms.Checked = True
        End If

        strChk20 = Mid(strVecPlu, 20, 1)
        If strChk20 = "0" Then
            chkSujPagBon.Checked = False
        ElseIf strChk20 = "1" Then
            chkSujPagBon.Checked = True
        End If

        strChk21 = Mid(strVecPlu, 21, 1)
        If strChk21 = "0" Then
            chkNoAcumPtos.Checked = False
        ElseIf strChk21 = "1" Then
            chkNoAcumPtos.Checked = True
        End If

        strChk22 = Mid(strVecPlu, 22, 1)
        If strChk22 = "0" Then
            chkCmbMac.Checked = False
        ElseIf strChk22 = "1" Then
            chkCmbMac.Checked = True
        End If

        strChk23 = Mid(strVecPlu, 23, 1)
        If strChk23 = "0" Then
            chkSolCom.Checked = False
        ElseIf strChk23 = "1" Then
            chkSolCom.Checked = True
        End If

        strChk24 = Mid(strVecPlu, 24, 1)
        If strChk24 = "0" Then
            chkPluAbi.Checked = False
        ElseIf strChk24 = "1" Then
            chkPluAbi.Checked = True
        End If

        strChk25 = Mid(strVecPlu, 25, 1)
        If strChk25 = "0" Then
            chkPluTie.Checked = False
        ElseIf strChk25 = "1" Then
            chkPluTie.Checked = True
        End If

        strChk26 = Mid(strVecPlu, 26, 1)
        If strChk26 = "0" Then
            chkPreZro.Checked = False
        ElseIf strChk26 = "1" Then
            chkPreZro.Checked = True
        End If

        strChk27 = Mid(strVecPlu, 27, 1)
        If strChk27 = "0" Then
            chkSolRef.Checked = False
        ElseIf strChk27 = "1" Then
            chkSolRef.Checked = True
        End If

        strChk28 = Mid(strVecPlu, 28, 1)
        If strChk28 = "0" Then
            chkDscPre1.Checked = False
        ElseIf strChk28 = "1" Then
            chkDscPre1.Checked = True
        End If

        strChk29 = Mid(strVecPlu, 29, 1) ' Pagar con Código Web
        If strChk29 = "0" Then
            chkPagWeb.Checked = False
        ElseIf strChk29 = "1" Then
            chkPagWeb.Checked = True
        End If

        strChk30 = Mid(strVecPlu, 30, 1) ' Combo Maches Auto
        If strChk30 = "0" Then
            chkCmbMacAut.Checked = False
        ElseIf strChk30 = "1" Then
            chkCmbMacAut.Checked = True
        End If

        strChk31 = Mid(strVecPlu, 31, 1) ' Permite combinar en  surtido en Paquete.
        If strChk31 = "0" Then
            chkMacPaq.Checked = False
        ElseIf strChk31 = "1" Then
            chkMacPaq.Checked = True
        End If

        strChk32 = Mid(strVecPlu, 32, 1) ' Asignar Precio en Cajero Maestro.
        If strChk32 = "0" Then
            chkAsigPreEnCM.Checked = False
        ElseIf strChk32 = "1" Then
            chkAsigPreEnCM.Checked = True
        End If

        strChk33 = Mid(strVecPlu, 33, 1) ' Es Plu en Moneda Extranjera.
        If strChk33 = "0" Then
            chkMonExt.Checked = False
        ElseIf strChk33 = "1" Then
            chkMonExt.Checked = True
        End If

        strChk34 = Mid(strVecPlu, 34, 1) ' Antireverso
        If strChk34 = "0" Then
            chkAntPlu.Checked = False
        ElseIf strChk34 = "1" Then
            chkAntPlu.Checked = True
        End If

        strChk35 = Mid(strVecPlu, 35, 1) ' Bit de Clave 1
        If strChk35 = "0" Then
            chkCla1.Checked = False
        ElseIf strChk35 = "1" Then
            chkCla1.Checked = True
        End If

        strChk36 = Mid(strVecPlu, 36, 1) ' Bit de Clave 2
        If strChk36 = "0" Then
            chkCla2.Checked = False
        ElseIf strChk36 = "1" Then
            chkCla2.Checked = True
        End If

        strChk37 = Mid(strVecPlu, 37, 1) ' Bit de Clave 3
        If strChk37 = "0" Then
            chkCla3.Checked = False
        ElseIf strChk37 = "1" Then
            chkCla3.Checked = True
        End If

        strChk38 = Mid(strVecPlu, 38, 1) ' Bit de Clave 4
        If strChk38 = "0" Then
            chkCla4.Checked = False
        ElseIf strChk38 = "1" Then
            chkCla4.Checked = True
        End If

        strChk39 = Mid(strVecPlu, 39, 1) ' Bit de Clave 5
        If strChk39 = "0" Then
            chkCla5.Checked = False
        ElseIf strChk39 = "1" Then
            chkCla5.Checked = True
        End If

        strChk40 = Mid(strVecPlu, 40, 1) ' Es combo Cubos
        If strChk40 = "0" Then
            chkCmbCub.Checked = False
        ElseIf strChk40 = "1" Then
            chkCmbCub.Checked = True
        End If

        strChk41 = Mid(strVecPlu, 41, 1) ' Es combo Cubos promocion
        If strChk41 = "0" Then
            chkCmbCubPro.Checked = False
        ElseIf strChk41 = "1" Then
            chkCmbCubPro.Checked = True
        End If

        strChk42 = Mid(strVecPlu, 42, 1) ' Cancela combo cubos.
        If strChk42 = "0" Then
            chkCanCmbCub.Checked = False
        ElseIf strChk42 = "1" Then
            chkCanCmbCub.Checked = True
        End If

        strChk43 = Mid(strVecPlu, 43, 1) ' Agrupa combo cubos.
        If strChk43 = "0" Then
            chkAgrCcmbCub.Checked = False
        ElseIf strChk43 = "1" Then
            chkAgrCcmbCub.Checked = True
        End If

        strChk44 = Mid(strVecPlu, 44, 1) ' Solicitar Terminal Bancaria
        If strChk44 = "0" Then
            chkSolTerBan.Checked = False
        ElseIf strChk44 = "1" Then
            chkSolTerBan.Checked = True
        End If

        strChk45 = Mid(strVecPlu, 45, 1) ' Signfica si es Plu del PinPad
        If strChk45 = "0" Then
            chkPinPad.Checked = False
        ElseIf strChk45 = "1" Then
            chkPinPad.Checked = True
        End If

        strChk46 = Mid(strVecPlu, 46, 1)
        If strChk46 = "0" Then
            chkNoDesc.Checked = False
        ElseIf strChk46 = "1" Then
            chkNoDesc.Checked = True
        End If

        strChk47 = Mid(strVecPlu, 47, 1) ' Es plu con Modificador.
        If strChk47 = "0" Then
            chkPluMod.Checked = False
        ElseIf strChk47 = "1" Then
            chkPluMod.Checked = True
        End If

        strChk48 = Mid(strVecPlu, 48, 1) ' Cambiar Pr. 0 a Pr. 1  cuando se abre Combo De re-surtido.
        If strChk48 = "0" Then
            chkPerCmbPluRes.Checked = False
        ElseIf strChk48 = "1" Then
            chkPerCmbPluRes.Checked = True
        End If

        strChk49 = Mid(strVecPlu, 49, 1) ' Promo Resto 50.
        If strChk49 = "0" Then
            chkPromo50.Checked = False
        ElseIf strChk49 = "1" Then
            chkPromo50.Checked = True
        End If

        strChk50 = Mid(strVecPlu, 50, 1) ' Agrupa Promos.
        If strChk50 = "0" Then
            chkAgrPro.Checked = False
        ElseIf strChk50 = "1" Then
            chkAgrPro.Checked = True
        End If

        strChk51 = Mid(strVecPlu, 51, 1) ' Modificador Fijo.
        If strChk51 = "0" Then
            chkPluModAbi.Checked = False
        ElseIf strChk51 = "1" Then
            chkPluModAbi.Checked = True
        End If

        strChk52 = Mid(strVecPlu, 52, 1) ' Pagar Aparatos.
        If strChk52 = "0" Then
            chkPagApp.Checked = False
        ElseIf strChk52 = "1" Then
            chkPagApp.Checked = True
        End If

        ' Position 53 is the last single flag before the fixed-width blocks; changing the width of
        ' any block below shifts every later position, including the flags from 101 onward.
        strChk53 = Mid(strVecPlu, 53, 1) ' Bit Combos.
        If strChk53 = "0" Then
            chkCombo.Checked = False
        ElseIf strChk53 = "1" Then
            chkCombo.Checked = True
        End If


        ' Obtener Combo 1
        strCmb1 = Mid(strVecPlu, 54, 3)
        ' Positions 54 to 56 hold the first combo code, and "000" is turned into an empty string
        ' before display. For example, "012" is shown as "012", but "000" leaves txtCombo1 blank.
        ' If the string is too short the field and box become empty too, since Mid returns "".
        If strCmb1 = "000" Then
            strCmb1 = ""
        End If
        ' strCmb1 is a form-level field, not a local, so the blanked value stays available to
        ' other code on the form after this method returns.
        txtCombo1.Text = strCmb1

        ' Obtener Combo 2.
        strCmb2 = Mid(strVecPlu, 57, 3)
        If strCmb2 = "000" Then
            strCmb2 = ""
        End If
        txtCombo2.Text = strCmb2

        ' Obtener Combo 3.
        strCmb3 = Mid(strVecPlu, 60, 3)
        If strCmb3 = "000" Then
            strCmb3 = ""
        End If
        txtCombo3.Text = strCmb3

        ' Obtener Combo 4.
        strCmb4 = Mid(strVecPlu, 63, 3)
        If strCmb4 = "000" Then
            strCmb4 = ""
        End If
        txtCombo4.Text = strCmb4

        ' The seven 5-character slices are contiguous: 66-70, 71-75, 76-80, 81-85, 86-90, 91-95
        ' and 96-100, each start being the previous one plus 5. They are written to the labels
        ' first and then compared with "00000", so an all-zero slot shows blank; any other text,
        ' such as "08001", is shown exactly as stored.
        lblLun.Text = Mid(strVecPlu, 66, 5)
        lblMar.Text = Mid(strVecPlu, 71, 5)
        lblMie.Text = Mid(strVecPlu, 76, 5)
        lblJue.Text = Mid(strVecPlu, 81, 5)
        lblVie.Text = Mid(strVecPlu, 86, 5)
        lblSab.Text = Mid(strVecPlu, 91, 5)
        lblDom.Text = Mid(strVecPlu, 96, 5)
        ' The blanking compares the label's own Text, so it relies on the raw slice having been
        ' assigned just above; a slice shorter than five characters never equals "00000" and is
        ' shown as is.
        If lblLun.Text = "00000" Then
            lblLun.Text = ""
        End If
        If lblMar.Text = "00000" Then
            lblMar.Text = ""
        End If
        If lblMie.Text = "00000" Then
            lblMie.Text = ""
        End If
        If lblJue.Text = "00000" Then
            lblJue.Text = ""
        End If
        If lblVie.Text = "00000" Then
            lblVie.Text = ""
        End If
        If lblSab.Text = "00000" Then
            lblSab.Text = ""
        End If
        If lblDom.Text = "00000" Then
            lblDom.Text = ""
        End If

        ' Single flags resume at position 101, right after the last 5-character slot ends at 100.
        strChk55 = Mid(strVecPlu, 101, 1) ' Habilitar Precio Modificad.
        If strChk55 = "0" Then
            chkHabPreMod.Checked = False
        ElseIf strChk55 = "1" Then
            chkHabPreMod.Checked = True
        End If

        strChk56 = Mid(strVecPlu, 102, 1) ' Combo Mach puede ser cancelado.
        If strChk56 = "0" Then
            chkCmbMacCan.Checked = False
        ElseIf strChk56 = "1" Then
            chkCmbMacCan.Checked = True
        End If

        strChk57 = Mid(strVecPlu, 103, 1) ' Solicitar Impresion en PLU.
        If strChk57 = "0" Then
            chkSolImp.Checked = False
        ElseIf strChk57 = "1" Then
            chkSolImp.Checked = True
        End If

        ' Positions 104 to 112 map in order onto chk1 to chk9, one check box per position.
        strChk58 = Mid(strVecPlu, 104, 1) ' Dígito Impresion 1 en PLU.
        If strChk58 = "0" Then
            chk1.Checked = False
        ElseIf strChk58 = "1" Then
            chk1.Checked = True
        End If

        strChk59 = Mid(strVecPlu, 105, 1) ' Dígito Impresion 2 en PLU.
        If strChk59 = "0" Then
            chk2.Checked = False
        ElseIf strChk59 = "1" Then
            chk2.Checked = True
        End If

        strChk60 = Mid(strVecPlu, 106, 1) ' Dígito Impresion 3 en PLU.
        If strChk60 = "0" Then
            chk3.Checked = False
        ElseIf strChk60 = "1" Then
            chk3.Checked = True
        End If

        strChk61 = Mid(strVecPlu, 107, 1) ' Dígito Impresion 4 en PLU.
        If strChk61 = "0" Then
            chk4.Checked = False
        ElseIf strChk61 = "1" Then
            chk4.Checked = True
        End If

        strChk62 = Mid(strVecPlu, 108, 1) ' Dígito Impresion 5 en PLU.
        If strChk62 = "0" Then
            chk5.Checked = False
        ElseIf strChk62 = "1" Then
            chk5.Checked = True
        End If

        strChk63 = Mid(strVecPlu, 109, 1) ' Dígito Impresion 6 en PLU.
        If strChk63 = "0" Then
            chk6.Checked = False
        ElseIf strChk63 = "1" Then
            chk6.Checked = True
        End If

        strChk64 = Mid(strVecPlu, 110, 1) ' Dígito Impresion 7 en PLU.
        If strChk64 = "0" Then
            chk7.Checked = False
        ElseIf strChk64 = "1" Then
            chk7.Checked = True
        End If

        strChk65 = Mid(strVecPlu, 111, 1) ' Dígito Impresion 8 en PLU.
        If strChk65 = "0" Then
            chk8.Checked = False
        ElseIf strChk65 = "1" Then
            chk8.Checked = True
        End If

        ' strChk65 is reused for positions 112 to 115; each block overwrites it before testing, so
        ' no value carries over between blocks.
        strChk65 = Mid(strVecPlu, 112, 1) ' Dígito Impresion 9 en PLU.
        If strChk65 = "0" Then
            chk9.Checked = False
        ElseIf strChk65 = "1" Then
            chk9.Checked = True
        End If

        strChk65 = Mid(strVecPlu, 113, 1)
        If strChk65 = "0" Then
            chk929Imp.Checked = False
        ElseIf strChk65 = "1" Then
            chk929Imp.Checked = True
        End If

        strChk65 = Mid(strVecPlu, 114, 1) ' Asignar Cliente en Plu.
        If strChk65 = "0" Then
            chkAsiCli.Checked = False
        ElseIf strChk65 = "1" Then
            chkAsiCli.Checked = True
        End If

        ' Position 115 is the last character read; anything after it in strVecPlu is ignored by
        ' this method.
        strChk65 = Mid(strVecPlu, 115, 1) ' Tiene Aire.
        If strChk65 = "0" Then
            chkTieAir.Checked = False
        ElseIf strChk65 = "1" Then
            chkTieAir.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Looks up the record whose PdvTbt_Cve equals strTabX and shows its trimmed second column in
    ''' lblTab. bolExisteTab ends True only when a row was read; with no row, or on an error before
    ''' the read, it stays False and lblTab stays blank.
    ''' </summary>
    Private Sub Leer_Tablero()
        Try
            ' Resetting first means a failed or empty lookup never leaves the flag or label from
            ' an earlier call.
            bolExisteTab = False
            'Tab
            lblTab.Text = ""
            ' The key is passed as the @Cve parameter rather than being concatenated into the SQL
            ' text.
            strTab = "SELECT * FROM PdvTbt WHERE PdvTbt_Cve = @Cve"
            cmdTab = New System.Data.SqlClient.SqlCommand(strTab, cnnBDTab)
            ' A Nothing strTabX is sent as an empty string instead of a null parameter;
            ' AddWithValue infers the parameter type from the String value.
            cmdTab.Parameters.AddWithValue("@Cve", If(strTabX, ""))
            ' The data adapter gets its own separate command with the same text and parameter;
            ' only cmdTab is executed in this method.
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            dapTab.SelectCommand.Parameters.AddWithValue("@Cve", If(strTabX, ""))
            ' ExecuteReader needs cnnBDTab to be open, and the reader occupies that connection
            ' until darTab is closed in the Finally block.
            darTab = cmdTab.ExecuteReader()


            If darTab.HasRows = True Then
                ' Only the first matching row is read; any further rows with the same key are
                ' ignored.
                If darTab.Read() = True Then
                    Try
                        ' GetString(1) reads the second column of SELECT *, so the result depends
                        ' on the table's column order; it throws if the value is DBNull or not a
                        ' string.
                        strNomTabX = darTab.GetString(1).Trim
                    Catch ex As Exception
                        ' A null or non-string name still counts as found: the label is blank, but
                        ' bolExisteTab is set True below.
                        strNomTabX = ""
                    End Try
                    lblTab.Text = strNomTabX
                    bolExisteTab = True
                End If
            End If
        Catch ex As Exception
            ' Errors, including an unopened connection or a failed query, are only shown to the
            ' user. The method does not rethrow, so callers learn the outcome only through
            ' bolExisteTab.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Runs on both success and failure; closing darTab here frees cnnBDTab so that later
            ' commands on the same connection can run.
            cmdTab.Dispose()
            dapTab.Dispose()
            ' The Nothing check covers the case where no reader has ever been assigned to darTab.
            If Not darTab Is Nothing Then darTab.Close()
        End Try
    End Sub
End Class
