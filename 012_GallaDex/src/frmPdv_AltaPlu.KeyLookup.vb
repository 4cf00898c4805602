' Handles a key typed into txtCve while a PLU is being registered. The code rejects reserved or
' malformed keys, may call Leer_Plu, and then enables, disables, relabels or presets the form's
' controls according to the key's leading digits. Proceso_Cve drives the flow: it validates first,
' then unlocks the name fields, then walks nested Select Case blocks from the broadest family
' (first digit 9, prefix 89, the rest) down to exact five-digit codes, and finally applies rules
' that cut across families. Asignar_Plu9 and Habilitar_CamposCombo set a baseline that Proceso_Cve
' partly overrides afterwards, so within one call the last assignment to a control wins. Several
' rules read single characters, counted from 1 by Mid, of the shared strings mVecPdv, mVecPos,
' mVecPlu and strVecPlu.
Partial Public Class frmPdv_AltaPlu
    Inherits Form

    ''' <summary>
    ''' Runs the whole key workflow in a fixed order: reserved-prefix checks, an optional Leer_Plu
    ''' call, length and first-digit checks, unlocking the name and image fields, the prefix-driven
    ''' control setup, and the shared final rules. Each rejection sets an ErrorProv message on
    ''' txtCve, beeps and exits before txtCve is disabled at the unlock step.
    ''' </summary>
    Private Sub Proceso_Cve()
        Dim p As Boolean = True
        ' Runs before any check, so it happens even for keys that are then refused.
        Inicializar_PluPorDia()
        ' Clears any message left by a previous key, so a key that passes every check shows no
        ' stale error on txtCve.
        Me.ErrorProv.SetError(Me.txtCve, "")

        ' Reserved prefixes are refused before any lookup. A key such as 97123, or anything
        ' starting 8896, stops at these two checks and never reaches Leer_Plu.
        If Mid(Me.txtCve.Text, 1, 2) = "97" Then
            Beep()
            Me.ErrorProv.SetError(Me.txtCve, "Reservado por el sistema")
            Exit Sub
        End If

        If Mid(Me.txtCve.Text, 1, 4) = "8896" Then '1 Hora
            Beep()
            Me.ErrorProv.SetError(Me.txtCve, "Reservado por el sistema")
            Exit Sub
        End If

        If intPluDia = 0 Then
            ' Leer_Plu is called only when intPluDia is 0 and neither the open-PLU nor the
            ' time-PLU flag is set; otherwise the key goes on to the checks without that call.
            If bolPluAbi = False And bolPluTie = False Then
                Leer_Plu()
            End If
        End If

        ' Only a trimmed length of exactly 4 is rejected here. Lengths 1 to 3 and 6 or more pass
        ' and are handled by the length test further down. Leer_Plu has already run by this point,
        ' even for a 4-digit key that is refused.
        If Len(Me.txtCve.Text.Trim) = 4 Then
            Beep()
            Me.ErrorProv.SetError(Me.txtCve, "Estructura de plu inválida.  " & vbCr & _
                                                                 "No se permiten plus de 4 dígitos.")
            Exit Sub
        End If

        ' For a key flagged as existing, the cut button is offered and the leading-zero rule is
        ' skipped. For a new key, a first digit of 0 (e.g. 01234) is refused, and when the key is
        ' accepted the cut button stays off.
        If bolExistePlu = True Then
            Me.CortarToolStripButton.Enabled = True
        Else
            If Mid(Me.txtCve.Text, 1, 1) = "0" Then
                Beep()
                Me.ErrorProv.SetError(Me.txtCve, "Valor no autorizado para el primer dígito del plu.  " & vbCr & _
                                                                     "Sólo supercategorías de 1 a 9")
                Exit Sub
            End If
            Me.ErrorProv.SetError(Me.txtCve, "")
            Me.CortarToolStripButton.Enabled = False
        End If

        ' From here the key is accepted: txtCve is locked, saving is allowed, and the name, image
        ' and platform setup run for a key of any length.
        Me.GuardarToolStripButton.Enabled = True
        Me.txtCve.Enabled = False
        Me.txtNomL.Enabled = True
        Verifica_NomL()
        Me.txtNomC.Enabled = True
        Asignar_fraPlat()
        Me.cmbImg.Enabled = True
        Me.btnAsigImg.Enabled = True

        ' Keys whose trimmed length is not 5 (e.g. 123 or 123456) get a blanket Habilitar_False
        ' and Verifica_LenPlu, then leave. None of the prefix rules, Valida_Combos, Verifica_Plat
        ' or the lblPlu caption below run for them.
        If Len(Me.txtCve.Text.Trim) <> 5 Then
            Habilitar_False()
            Verifica_LenPlu()
            Me.txtNomL.Focus()
            Exit Sub
        End If

        ' Exact keys 88928 and 88929 are forced to modifier and the box is locked. Because this
        ' happens before the prefix branches, every later chkMod test sees it checked. Traced
        ' through, 88928 misses every five-, four- and three-digit case and reaches the
        ' classification branch, where a checked chkMod skips it, so its setup comes from the
        ' modifier block near the end.
        Select Case Me.txtCve.Text
            Case "88928", "88929"
                Me.chkMod.Checked = True
                Me.chkMod.Enabled = False
        End Select

        ' Every 887 key has zero price checked and locked. The 887 case further down and the combo
        ' rule after the branches also apply to it.
        If Mid(Me.txtCve.Text, 1, 3) = "887" Then
            Me.chkPreZro.Checked = True
            Me.chkPreZro.Enabled = False
        End If

        ' Three disjoint families follow: keys starting 89, keys starting 9, and the rest, such as
        ' 88xxx or 12345. The 89 family relabels lblTabMod and opens only txtTab, with modifier,
        ' inventory and IVA table off.
        If Mid(Me.txtCve.Text, 1, 2) = "89" Then
                Habilitar_False()
                Me.lblTabMod.Text = "Tablero de Plus"
                Me.txtTab.Enabled = True
                Habilitar_ModFalse()
                Me.txtInv.Enabled = False
                Me.txtTabIva.Enabled = False
        ElseIf Mid(Me.txtCve.Text, 1, 1) = "9" Then
                Asignar_Plu9()
                Me.chkPluAbi.Enabled = False
                Me.chkNoDesc.Enabled = False
                Me.chkPluTie.Enabled = False
                Me.chkSolImp.Enabled = False
                Me.chkTieAir.Enabled = False
                ' Two-digit adjustments: 91 opens foreign currency, 92 opens web payment, bank
                ' terminal and PIN pad, 94 allows chkSolCom, and 95 and 96 allow app payment.
                Select Case Mid(Me.txtCve.Text, 1, 2)
                    Case "91"
                        Me.chkSolCom.Enabled = False
                        Me.chkMonExt.Enabled = True
                    Case "92"
                        Me.chkSolCom.Enabled = False
                        Me.chkPagWeb.Enabled = True
                        Me.chkPagApp.Enabled = False
                        Me.chkSolTerBan.Enabled = True
                        Me.chkPinPad.Enabled = True

                        ' Within 92, the 929 sub-family takes back the payment options just opened
                        ' and hides the extras button; the one control it turns on here is
                        ' chkSolPerAut. Asignar_Plu9 has already applied its own 929 restrictions
                        ' before this.
                        If Mid(Me.txtCve.Text, 1, 3) = "929" Then
                            fraAdi.Enabled = False
                            btnAdi.Visible = False
                            Me.chkPagWeb.Enabled = False
                            Me.chkSolTerBan.Enabled = False
                            Me.chkSolPerAut.Enabled = True
                            Me.chkPinPad.Enabled = False
                        End If
                    Case "93"
                        Me.chkSolCom.Enabled = False
                    Case "94"
                        Me.chkSolCom.Enabled = True
                    Case "95"
                        Me.chkSolCom.Enabled = False
                        Me.chkPagApp.Enabled = True
                        Me.chkSolImp.Enabled = True
                    Case "96"
                        Me.chkSolCom.Enabled = False
                        Me.chkPagApp.Enabled = True
                    Case "97"
                        Me.chkSolCom.Enabled = False
                        Beep()
                        Me.ErrorProv.SetError(Me.txtCve, "Reservado por el sistema")
                        Exit Sub
                    Case "98"
                        Me.chkSolCom.Enabled = False
                    Case "99"
                        Me.chkSolCom.Enabled = False
                End Select

                ' Three-digit cases run after the two-digit ones, so they win on any control both
                ' touch. 912 and 941 relabel the first price (Efectivo, Importe) and call
                ' Exhibe_Precio1, while 943 opens fraDscCla and calls Asignar_Precio1.
                Select Case Mid(Me.txtCve.Text, 1, 3)
                    Case "912"
                        Me.chkSolProp.Enabled = False
                        Me.chkSolCom.Enabled = False
                        Me.chkPluAbi.Enabled = False
                        Me.chkNoDesc.Enabled = False
                        Me.chkSolRef.Enabled = False
                        Me.chkAsiCli.Enabled = False
                        Me.chkSolImp.Enabled = False
                        Me.fraPrecios.Enabled = True
                        fraAdi.Enabled = False
                        btnAdi.Visible = False
                        Me.chkDscPre1.Enabled = False
                        Me.chkMonExt.Enabled = False
                        Me.chkMonExt.Enabled = False
                        Me.chkPagApp.Enabled = False
                        Me.chkCmbMacAut.Enabled = False
                        Me.chkMacPaq.Enabled = False
                        Me.chkAsigPreEnCM.Enabled = False
                        Me.lblPre1.Text = "Efectivo"
                        Exhibe_Precio1()
                        fraAdi.Enabled = False
                        btnAdi.Visible = False
                    Case "941"

                        Me.chkSolProp.Enabled = False
                        Me.chkRedEnt.Enabled = True
                        Me.chkSolPerAut.Enabled = True
                        Me.chkSolCom.Enabled = True
                        Me.chkPluAbi.Enabled = False
                        Me.chkNoDesc.Enabled = False
                        Me.chkPluTie.Enabled = False
                        Me.chkDscPre1.Enabled = False
                        Me.chkMonExt.Enabled = False
                        Me.chkMonExt.Enabled = False
                        Me.chkPagApp.Enabled = False
                        Me.chkCmbMacAut.Enabled = False
                        Me.chkMacPaq.Enabled = False
                        Me.chkAsigPreEnCM.Enabled = False
                        Me.chk929Imp.Visible = True
                        Me.lblPre1.Text = "Importe"
                        Exhibe_Precio1()
                        fraAdi.Enabled = False
                        btnAdi.Visible = False
                    Case "943"
                        Me.chkSolProp.Enabled = False
                        Me.chkRedEnt.Enabled = True
                        Me.chkSolPerAut.Enabled = True
                        Me.chkSolCom.Enabled = True
                        Me.chkPluAbi.Enabled = False
                        Me.chkNoDesc.Enabled = False
                        Me.chkPluTie.Enabled = False
                        ' Character 38 of mVecPdv decides whether first-price discount can be
                        ' chosen for 943 keys: '1' locks it off, and any other character enables
                        ' it.
                        If Mid(mVecPdv, 38, 1) = "1" Then
                            Me.chkDscPre1.Enabled = False
                        Else
                            Me.chkDscPre1.Enabled = True
                        End If
                        Me.chkMonExt.Enabled = False
                        Me.chkPagWeb.Enabled = False
                        Me.chkPagApp.Enabled = False
                        Me.chkCmbMacAut.Enabled = False
                        Me.chkMacPaq.Enabled = False
                        Me.chkAsigPreEnCM.Enabled = False
                        fraDscCla.Enabled = True
                        Asignar_Precio1()
                        fraAdi.Enabled = False
                        btnAdi.Visible = False
                End Select

        Else
                ' Every key not starting 9 or 89 lands here. chkTieAir starts disabled; of the
                ' branches below, only the general catalog path and Habilitar_CamposCombo turn it
                ' back on.
                Me.chkTieAir.Enabled = False

                ' Matching goes from exact five-digit codes to four-digit and then three-digit
                ' prefixes, so an exact code takes precedence over its family. For example, 88990
                ' opens modifier fields through Habilitar_ModTrue while 88991 keeps them off, and
                ' 88951, matching no exact code, falls to the 8895 case.
                Select Case Mid(Me.txtCve.Text, 1, 5)
                    Case "88910", "88920", "88921", "88922", "88923", "88924", _
                    "88925"
                        Habilitar_False()
                        Habilitar_ModFalse()
                        Me.chkSolPerAut.Enabled = False
                        Me.chkRedEnt.Enabled = False
                    Case "88990"
                        Habilitar_False()
                        Habilitar_ModTrue()
                        Me.chkRedEnt.Enabled = False

                    Case "88991", "88992"
                        Habilitar_False()
                        Habilitar_ModFalse()
                        Me.chkSolPerAut.Enabled = False
                        Me.chkRedEnt.Enabled = False
                    Case "88601", "88602"
                        Habilitar_False()
                        Habilitar_ModFalse()
                        Me.chkSolPerAut.Enabled = False
                        Me.chkRedEnt.Enabled = False
                    Case "88993"
                        Habilitar_False()
                        Habilitar_ModFalse()
                        Me.chkSolPerAut.Enabled = False
                        Me.chkRedEnt.Enabled = False
                    Case "88994"
                        Habilitar_False()
                        Habilitar_ModFalse()
                        Me.chkSolPerAut.Enabled = False
                        Me.chkRedEnt.Enabled = False
                    Case "88997"
                        Habilitar_False()
                        Habilitar_ModFalse()
                        Me.chkSolPerAut.Enabled = False
                        Me.chkRedEnt.Enabled = False
                    ' Unlike the neighbouring codes, 88999 and 88927 leave modifier fields and
                    ' chkSolPerAut as Habilitar_False leaves them, and only switch off chkRedEnt.
                    Case "88999", "88927"
                        Habilitar_False()
                        Me.chkRedEnt.Enabled = False
                    Case Else

                        Select Case Mid(Me.txtCve.Text, 1, 4)
                            ' 8895 keys have both the price frame and prices 4 to 9 closed. Of the
                            ' cases in this method, only this family calls
                            ' ActivarInactivar_botones(True).
                            Case "8895"
                                Habilitar_False()
                                Me.fraPrecios.Enabled = False
                                fraAdi.Enabled = False
                                btnAdi.Visible = False
                                Me.chkSolPerAut.Enabled = False
                                Me.chkRedEnt.Enabled = False
                                Me.txtPre4.Enabled = False
                                Me.txtPre5.Enabled = False
                                Me.txtPre6.Enabled = False
                                Me.txtPre7.Enabled = False
                                Me.txtPre8.Enabled = False
                                Me.txtPre9.Enabled = False
                                ActivarInactivar_botones(True)

                            Case "8893", "8894"
                                Habilitar_False()
                                Me.chkSolPerAut.Enabled = False
                                Me.chkRedEnt.Enabled = False
                            Case "8896"
                                Habilitar_False()
                                Me.fraPrecios.Enabled = True
                                fraAdi.Enabled = False
                                btnAdi.Visible = False
                                Me.chkSolPerAut.Enabled = False
                                Me.chkRedEnt.Enabled = False
                                Me.lblPre1.Text = "Precio"
                                Me.lblPre2.Text = "Minutos"
                                Me.lblPre3.Text = "Adicionales"
                                Me.lblPre1.ForeColor = Color.Red
                                Me.lblPre2.ForeColor = Color.Red
                                Me.lblPre3.ForeColor = Color.Red
                                Me.txtPre1.Enabled = True
                                Me.txtPre2.Enabled = True
                                Me.txtPre3.Enabled = True
                                Me.txtPre4.Enabled = False
                                Me.txtPre5.Enabled = False
                                Me.txtPre6.Enabled = False
                                Me.txtPre7.Enabled = False
                                Me.txtPre8.Enabled = False
                                Me.txtPre9.Enabled = False
                            Case "8897"
                                Habilitar_False()
                                Me.chkSolPerAut.Enabled = False
                                Me.chkRedEnt.Enabled = False
                                Me.chkNotDup.Enabled = True
                                Me.chkVel.Enabled = True
                            ' 8898 keeps only the ninth price open and relabels it Máximo in red,
                            ' with prices 1 to 8 disabled. 8897 gets the same duplicate and speed
                            ' options but no price changes.
                            Case "8898"
                                Habilitar_False()
                                Me.chkSolPerAut.Enabled = False
                                Me.chkRedEnt.Enabled = False
                                Me.chkNotDup.Enabled = True
                                Me.chkVel.Enabled = True
                                Me.lblPre9.Text = "Máximo"
                                Me.lblPre9.ForeColor = Color.Red
                                Me.fraPrecios.Enabled = True
                                fraAdi.Enabled = False
                                btnAdi.Visible = False
                                Me.txtPre1.Enabled = False
                                Me.txtPre2.Enabled = False
                                Me.txtPre3.Enabled = False
                                Me.txtPre4.Enabled = False
                                Me.txtPre5.Enabled = False
                                Me.txtPre6.Enabled = False
                                Me.txtPre7.Enabled = False
                                Me.txtPre8.Enabled = False
                                Me.txtPre9.Enabled = True
                            Case Else
                                ' 887 keys only get Habilitar_False. 888 keys also open package
                                ' and modifier fields, but leave chkAsigPreEnCM disabled.
                                Select Case Mid(Me.txtCve.Text, 1, 3)
                                    Case "887"
                                        Habilitar_False()
                                    Case "888"
                                        Habilitar_False()
                                        Me.chkMacPaq.Enabled = True
                                        Me.chkAsigPreEnCM.Enabled = False
                                        Habilitar_ModTrue()
                                    Case Else
                                        'SE EVALUA CAMPO DE CLASIFICACIONES
                                        If Me.chkMod.Checked = True Then
                                        Else

                                            ' When character 22 of mVecPlu is '1', the key gets
                                            ' the combo setup in Habilitar_CamposCombo; otherwise
                                            ' the catalog option set below applies. None of this
                                            ' runs when chkMod is checked, which leaves the setup
                                            ' to the modifier block near the end.
                                            If Mid(mVecPlu, 22, 1) = "1" Then
                                                Habilitar_CamposCombo()
                                            Else
                                                'SE VERIFICA QUE NO SEA UN PLU ALIMENTICIO
                                                Select Case Me.txtCve.Text
                                                    ' These three exact codes keep prices and extras
                                                    ' closed. Every other key reaching this point gets
                                                    ' the general catalog option set.
                                                    Case "88995", "88996", "88998"
                                                        Me.fraPrecios.Enabled = False
                                                        fraAdi.Enabled = False
                                                        btnAdi.Visible = False
                                                    Case Else
                                                        Me.txtTab.Enabled = True
                                                        Me.chkMod.Enabled = True
                                                        Me.txtInv.Enabled = True
                                                        Me.txtTabIva.Enabled = True
                                                        Me.fraPrecios.Enabled = True
                                                        ' The extras frame and its button open only when
                                                        ' character 148 of mVecPos is '1'.
                                                        If Mid(mVecPos, 148, 1) = "1" Then
                                                            fraAdi.Enabled = True
                                                            btnAdi.Visible = True
                                                        End If
                                                        Me.chkSolProp.Enabled = False
                                                        Me.chkSolCom.Enabled = False
                                                        Me.chkPluTie.Enabled = False
                                                        Me.chkSolPerAut.Enabled = True
                                                        Me.chkTieAir.Enabled = True
                                                        Me.chkNotDup.Enabled = False
                                                        Me.chkVel.Enabled = False
                                                        Me.chkInvLin.Enabled = True
                                                        Me.chkPluAgo.Enabled = True
                                                        Me.chkPagMayDeb.Enabled = False
                                                        Me.chkRedEnt.Enabled = False
                                                        Me.chkSolPesBas.Enabled = True
                                                        Me.chkCombo.Enabled = True
                                                        Me.chkSujPagCms.Enabled = True
                                                        Me.chkCanCmbCub.Enabled = True
                                                        Me.chkAgrCcmbCub.Enabled = True
                                                        Me.chkSujPagBon.Enabled = True
                                                        Me.chkNoAcumPtos.Enabled = True
                                                        Me.chkCmbMac.Enabled = True
                                                        Me.chkCmbMacCan.Enabled = True
                                                        Me.chkCmbCub.Enabled = True
                                                        Me.chkCmbCubPro.Enabled = False
                                                        Me.chkPreZro.Enabled = True
                                                        Me.chkPluAbi.Enabled = True
                                                        Me.chkNoDesc.Enabled = True
                                                        Me.chkCmbMacAut.Enabled = False
                                                        Me.chkMacPaq.Enabled = False
                                                        Me.chkAsigPreEnCM.Enabled = True
                                                        Me.chkPluMod.Enabled = True
                                                        Me.chkPluModAbi.Enabled = True
                                                        Me.chkPerCmbPluRes.Enabled = True

                                                        ' These tests read checkbox states already on the
                                                        ' form. A time PLU is offered only when the PLU is
                                                        ' not open. Plu_Abierto and Plu_DeTiempo then apply
                                                        ' the matching setup, and both run if both boxes are
                                                        ' checked.
                                                        If Me.chkPluAbi.Checked = False Then
                                                            Me.chkPluTie.Enabled = True
                                                        End If
                                                        If Me.chkPluAbi.Checked = True Then
                                                            Plu_Abierto()
                                                        End If
                                                        If Me.chkPluTie.Checked = True Then
                                                            Plu_DeTiempo()
                                                        End If
                                                End Select
                                            End If
                                        End If
                                End Select
                        End Select
                End Select
        End If

        ' Runs for any key whose chkMonExt is checked at this point, whatever its family. In this
        ' method only the 91 two-digit case enables that box.
        If chkMonExt.Checked = True Then
            Asignar_TipoCambio()
        End If

        ' After Verificar_CmbCub, chkCmbMac and chkCmbMacCan are forced off for the listed 889x
        ' prefixes and for the 887, 89 and 9 families, overriding anything set earlier in this
        ' call. Other keys keep whatever the branches left.
        Verificar_CmbCub()
        Select Case Mid(Me.txtCve.Text, 1, 4)
            Case "8892", "8893", "8894", "8895", "8897", "8898", "8899"
                Me.chkCmbMac.Enabled = False
                Me.chkCmbMacCan.Enabled = False
        End Select

        Select Case Mid(Me.txtCve.Text, 1, 3)
            Case "887"
                Me.chkCmbMac.Enabled = False
                Me.chkCmbMacCan.Enabled = False
        End Select

        Select Case Mid(Me.txtCve.Text, 1, 2)
            Case "89"
                Me.chkCmbMac.Enabled = False
                Me.chkCmbMacCan.Enabled = False
        End Select

        Select Case Mid(Me.txtCve.Text, 1, 1)
            Case "9"
                Me.chkCmbMac.Enabled = False
                Me.chkCmbMacCan.Enabled = False
        End Select

        Verifica_NoDesc()

        'VERIFICA SI EXISTE MÁRGENES COMO PRECIO EN CERO
        If Mid(strVecPlu, 47, 1) = "1" Then
            ' When character 47 of strVecPlu is '1', this step and the zero-price check run after
            ' all family rules, so they apply to any family.
            Inicializa_Campos2()
            Me.chkPreZro.Checked = True
        End If

        ' For modifier PLUs, inventory and IVA table are cleared and locked and chkHabPreMod
        ' becomes available; when it is checked, prices 1 to 6 open and 7 to 9 close. Non-modifier
        ' keys always have chkHabPreMod unchecked and locked, so a check left by an earlier key
        ' cannot carry over.
        If Me.chkMod.Checked = True Then
            Me.txtInv.Text = ""
            Me.txtTabIva.Text = ""
            Me.txtInv.Enabled = False
            Me.txtTabIva.Enabled = False
            Me.chkHabPreMod.Enabled = True

            If Me.chkHabPreMod.Checked = True Then
                Me.fraPrecios.Enabled = True
                fraAdi.Enabled = False
                btnAdi.Visible = False
                Me.txtPre1.Enabled = True
                Me.txtPre2.Enabled = True
                Me.txtPre3.Enabled = True
                Me.txtPre4.Enabled = True
                Me.txtPre5.Enabled = True
                Me.txtPre6.Enabled = True
                Me.txtPre7.Enabled = False
                Me.txtPre8.Enabled = False
                Me.txtPre9.Enabled = False
            End If
        Else
            Me.chkHabPreMod.Checked = False
            Me.chkHabPreMod.Enabled = False
        End If

        ' Valida_Combos and Verifica_Plat run after all family rules, so their results stand over
        ' earlier setup. Verifica_Plat can only disable fraPlat, never enable it.
        Valida_Combos()

        Verifica_Plat()

        ' Final rule for chkSolProp: 94, 96, 97 and 99 keys have it cleared and locked, 91, 92,
        ' 93, 95 and 98 keys have it enabled, and all other prefixes keep their earlier state.
        ' This overrides the three-digit cases: 912 disables it at first, but the 91 case here
        ' enables it again, while 941 and 943 end locked. The empty Catch lets the caption and
        ' focus steps run even if this block throws.
        Try
            Select Case Mid(Me.txtCve.Text, 1, 2)
                Case "94", "96", "97", "99" 'Devoluciones a cheques a caja no editarse por solicitud
                    Me.chkSolProp.Checked = False
                    Me.chkSolProp.Enabled = False
                Case "91", "92", "93", "95", "98"
                    Me.chkSolProp.Enabled = True
            End Select
        Catch ex As Exception
        End Try

        ' The caption pairs the key with the long name when txtNomL is enabled and with the short
        ' name otherwise, separated by two spaces.
        Select Case Me.txtNomL.Enabled
            Case False
                Me.lblPlu.Text = Me.txtCve.Text & "  " & Me.txtNomC.Text
            Case True
                Me.lblPlu.Text = Me.txtCve.Text & "  " & Me.txtNomL.Text
        End Select

        Me.txtNomL.Focus()
    End Sub

    ''' <summary>
    ''' Only disables fraPlat, for keys whose trimmed length is not 5 or that start with 88 (e.g.
    ''' 88990); for other keys fraPlat stays as it was. Each check sits in a Try whose empty Catch
    ''' discards any exception.
    ''' </summary>
    Private Sub Verifica_Plat()
        Try
            If Len(Me.txtCve.Text.Trim) <> 5 Then
                fraPlat.Enabled = False
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            If Mid(Me.txtCve.Text, 1, 2) = "88" Then
                fraPlat.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets up a combo-category PLU. Combo flags, zero price, prices and the extras frame are
    ''' opened, but btnAdi is hidden. Base weight, open PLU, no-discount and time PLU are unchecked
    ''' and locked, so a combo cannot carry those settings.
    ''' </summary>
    Private Sub Habilitar_CamposCombo()
        Me.chkCmbMac.Enabled = True
        Me.chkCmbMacCan.Enabled = True
        Me.chkCmbCub.Enabled = True
        Me.chkCmbCubPro.Enabled = False
        Me.chkPreZro.Enabled = True
        Me.fraPrecios.Enabled = True
        Me.fraAdi.Enabled = True
        Me.btnAdi.Visible = False
        Me.chkSolPerAut.Enabled = True
        Me.chkTieAir.Enabled = True
        Me.chkInvLin.Enabled = True
        Me.chkPluAgo.Enabled = True
        Me.chkNoAcumPtos.Enabled = True
        Me.chkSolPesBas.Checked = False
        Me.chkSolPesBas.Enabled = False

        Me.chkSujPagCms.Enabled = True
        Me.chkCanCmbCub.Enabled = True
        Me.chkAgrCcmbCub.Enabled = True
        Me.chkSujPagBon.Enabled = True
        Me.chkPluAbi.Enabled = False
        Me.chkPluAbi.Checked = False
        Me.chkNoDesc.Enabled = False

        Me.chkNoDesc.Checked = False
        Me.chkPluTie.Checked = False
        Me.chkPluTie.Enabled = False
        Me.chkPreZro.Enabled = True

        Me.chkCmbMacAut.Enabled = True
        Me.chkMacPaq.Enabled = False
        Me.chkAsigPreEnCM.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds the baseline for keys starting 9 on top of Habilitar_False and Habilitar_ModFalse.
    ''' Proceso_Cve calls it first and then overrides parts of it per prefix, so a change made here
    ''' can be hidden by those later lines.
    ''' </summary>
    Private Sub Asignar_Plu9()
        Habilitar_False()
        Habilitar_ModFalse()
        Me.chkSolProp.Enabled = True
        Me.chkSolCom.Enabled = True
        Me.chkPluAbi.Enabled = False
        Me.chkNoDesc.Enabled = False
        Me.chkPluTie.Enabled = False
        Me.chkSolPerAut.Enabled = False
        Me.chkTieAir.Enabled = False
        Me.chkNotDup.Enabled = True
        Me.chkVel.Enabled = True
        Me.chkInvLin.Enabled = False
        Me.chkPluAgo.Enabled = False
        Me.chkPagMayDeb.Enabled = True
        Me.chkRedEnt.Enabled = False
        Me.chkSolPesBas.Enabled = False
        Me.chkSujPagCms.Enabled = False
        Me.chkCanCmbCub.Enabled = False
        Me.chkAgrCcmbCub.Enabled = False
        Me.chkSujPagBon.Enabled = False
        Me.chkPreZro.Enabled = False
        Me.chkSolRef.Enabled = True
        ' Client assignment is offered only for 93 keys.
        If Mid(txtCve.Text, 1, 2) = "93" Then
            Me.chkAsiCli.Enabled = True
        Else
            Me.chkAsiCli.Enabled = False
        End If
        Me.chkSolImp.Enabled = True
        Me.chkDscPre1.Enabled = False
        Me.chkMonExt.Enabled = False
        Me.chkPagWeb.Enabled = False
        Me.chkPagApp.Enabled = False
        Me.chkSolTerBan.Enabled = False
        Me.chkPinPad.Enabled = False
        Me.chkCmbMacAut.Enabled = False
        Me.chkMacPaq.Enabled = False
        Me.chkAsigPreEnCM.Enabled = False

        ' 92 keys get credit card and web payment, and 95 and 96 keys get app payment. All others
        ' have card and web payment off, and chkPagApp stays disabled from the lines above.
        If Mid(Me.txtCve.Text, 1, 2) = "92" Then
            Me.chkSolTarjCre.Enabled = True
            Me.chkPagWeb.Enabled = True
            Me.chkPagApp.Enabled = False
        Else
            Me.chkSolTarjCre.Enabled = False
            Me.chkPagWeb.Enabled = False
            If Mid(Me.txtCve.Text, 1, 2) = "95" Or Mid(Me.txtCve.Text, 1, 2) = "96" Then
                Me.chkPagApp.Enabled = True
            End If
        End If

        ' The 929 sub-family switches nearly every option back off, including ones this method
        ' just enabled. First-price discount then depends on character 38 of mVecPdv: '1' locks it
        ' and any other character enables it, so the True set just before that test is always
        ' replaced.
        If Mid(Me.txtCve.Text, 1, 3) = "929" Then
            fraAdi.Enabled = False
            btnAdi.Visible = False
            Me.chkSolProp.Enabled = False
            Me.chkSolCom.Enabled = False
            Me.chkPluAbi.Enabled = False
            Me.chkNoDesc.Enabled = False
            Me.chkPluTie.Enabled = False
            Me.chkNotDup.Enabled = False
            Me.chkVel.Enabled = False
            Me.chkPagMayDeb.Enabled = False
            Me.chkSolTarjCre.Enabled = False
            Me.chkPagWeb.Enabled = False
            Me.chkPagApp.Enabled = False
            Me.chkCmbMacAut.Enabled = False
            Me.chkMacPaq.Enabled = False
            Me.chkAsigPreEnCM.Enabled = False
            Me.chkDscPre1.Enabled = True
            If Mid(mVecPdv, 38, 1) = "1" Then
                Me.chkDscPre1.Enabled = False
            Else
                Me.chkDscPre1.Enabled = True
            End If
            ' In this method Asignar_Precio1 runs only for 929 keys; Proceso_Cve also calls it for
            ' 943 keys.
            Asignar_Precio1()
        End If
    End Sub

End Class
