Imports System.Data.SqlClient
Partial Public Class frmPdv_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the loaded configuration into the controls of this form. Apart from strPorcPropInc,
    ''' it writes only to control properties. The order of the blocks does not matter, except that
    ''' an unhandled throw in the general section stops everything after it.
    ''' </summary>
    Private Sub Exhibe_parametros()
        'PARAMETROS GENERALES
        txtTc.Text = Format(mdecTc, "#,##0.0000").ToString
        txtTab.Text = strTabPag
        txtForNot.Text = strForNot
        txtHorCie.Text = strHorCie
        ' Format follows the current culture for group and decimal separators. Under a culture
        ' that groups with commas, "#,##0.00" turns 1234.5 into "1,234.50", and 0 becomes "0.00".
        ' The exchange rate above uses four decimals, so 17.5 shows as "17.5000".
        txtCobExc.Text = Format(decCobExc, "#,##0.00").ToString
        ' No group separator is used, so a tax rate of 16 shows as "16.00" and 1000 shows as
        ' "1000.00".
        txtIva.Text = Format(decPorIva, "##0.00").ToString
        txtImpSvr.Text = mImpSvr
        ' NumericUpDown.Value throws ArgumentOutOfRangeException for a value outside the control's
        ' Minimum and Maximum, and nothing here catches it. So mintMin1, mintMin2, intMinImp and
        ' intSeg must fit the ranges set on nud1, nud2, nudMinImp and nupKio. A throw stops the
        ' method and leaves every later control unfilled.
        nud1.Value = mintMin1
        nud2.Value = mintMin2
        ' "#0.00" keeps at least one integer digit and no grouping, so 0.5 shows as "0.50".
        ' txtCmsDsc and txtProPor use the same pattern.
        txtCmsGrl.Text = Format(decCmsGrl, "#0.00")
        txtSuc.Text = mSuc
        txtSvrCer.Text = mSvrCer
        txtSvrRec.Text = mSvrRec
        txtSvrRfc.Text = mSvrRfc
        txtSvrOpe.Text = mSvrOpe
        txtSvrBak.Text = mSvrBak
        TxtHor1.Text = mHor1
        txtHor2.Text = mHor2
        cmbFuente.SelectedItem = mFuente
        txtCodSeg.Text = mCodSeg
        txtTkt.Text = mTkt
        txtDiaBak.Text = mDiaBak
        txtQRCode.Text = mQRCode
        txtPswKio.Text = mPswKio
        txtLicCer.Text = mLicCer
        txtLicPun.Text = mLicPun
        txtCar.Text = strCar
        txtAbo.Text = strAbo
        'PUNTOS
        txtProSug1.Text = mPs1
        txtProSug2.Text = mPs2
        txtProSug3.Text = mPs3
        txtProSug4.Text = mPs4
        txtProSug5.Text = mPs5
        ' "##0" shows no decimals. A fractional value is rounded to a whole number, and zero shows
        ' as "0".
        txtPunReq.Text = Format(mPunReq, "##0").ToString
        ' SelectedIndex accepts only -1 or the index of an existing item, so mMetCanjPun and
        ' mMetAcumPun must be valid positions in the lists of cmbCanjPun and cmbAcumPun. Otherwise
        ' an ArgumentOutOfRangeException stops the method here.
        cmbCanjPun.SelectedIndex = mMetCanjPun
        cmbAcumPun.SelectedIndex = mMetAcumPun
        'VARIABLES DE GENTRA (SET)
        dtpFecVta.Value = datFecVta
        txtCmsDsc.Text = Format(decCmsDsc, "#0.00")
        txtProDes.Text = mPropDes
        txtProPor.Text = Format(mPropPorc, "#0.00")
        nudMinImp.Value = intMinImp
        'VARIABLES DE PDV (SET)
        txtPos.Text = strCvePos
        nupKio.Value = intSeg
        Try
            ' Left-pads the account number with zeros to six characters, so 1234 shows as "001234"
            ' and 123456 is unchanged. A number of seven or more characters makes the StrDup count
            ' negative. StrDup then throws ArgumentException, and the catch shows "001000"
            ' instead.
            txtCtaAut.Text = StrDup(6 - Len(intCtaAut.ToString.Trim()), "0") + intCtaAut.ToString.Trim
        Catch ex As Exception
            txtCtaAut.Text = "001000"
        End Try

        'REPORTE
        If Mid(mVecPdv, 1, 1) = "1" Then
            'EXHIBIR REPORTES
            chkExhNotCom.Checked = True
        Else
            chkExhNotCom.Checked = False
        End If

        ' Mid counts from 1. For a start past the end of mVecPdv it returns an empty string, so a
        ' short flag string leaves every later box unchecked instead of failing. Only the exact
        ' character "1" turns a box on; "0", a space or any other character turns it off. Each
        ' test sets the box in both branches, so calling this method again overwrites every box
        ' instead of keeping earlier checks. Positions 2 and 3 are not read by this method.
        If Mid(mVecPdv, 4, 1) = "1" Then
            'ENVIAR REPORTE CTAS MAYOR A 2,500.00
            chkEnvCta.Checked = True
        Else
            chkEnvCta.Checked = False
        End If

        If Mid(mVecPdv, 5, 1) = "1" Then
            'CIERRE AUTOMATICO DEL PDV
            chkCieAut.Checked = True
        Else
            chkCieAut.Checked = False
        End If

        If Mid(mVecPdv, 6, 1) = "1" Then
            'EXHIBIR COMPROBANTES DE VENTAS
            chkExhVta.Checked = True
        Else
            chkExhVta.Checked = False
        End If

        If Mid(mVecPdv, 7, 1) = "1" Then
            'NO ACTUALIZAR PARAMETROS DE IMAGENES
            chkNoActImg.Checked = True
        Else
            chkNoActImg.Checked = False
        End If

        If Mid(mVecPdv, 8, 1) = "1" Then
            'NO ACTUALIZAR DATOS GENERALES
            chkNoDatGrl.Checked = True
        Else
            chkNoDatGrl.Checked = False
        End If

        If Mid(mVecPdv, 9, 1) = "1" Then
            'LIBERAR CONDICIONES POR CTA/FE/CD
            chkLibCon.Checked = True
        Else
            chkLibCon.Checked = False
        End If

        If Mid(mVecPdv, 10, 1) = "1" Then
            'CIERRE MANUAL DEL PDV
            chkCieMan.Checked = True
        Else
            chkCieMan.Checked = False
        End If

        If Mid(mVecPdv, 11, 1) = "1" Then
            'EXHIBIR BITACORA
            chkExhBit.Checked = True
        Else
            chkExhBit.Checked = False
        End If

        If Mid(mVecPdv, 12, 1) = "1" Then
            'NO EXHIBIR NOM ASIG
            chkNoExhNomAsig.Checked = True
        Else
            chkNoExhNomAsig.Checked = False
        End If

        If Mid(mVecPdv, 23, 1) = "1" Then
            'NO COBRARLE COMISION
            chkNoCms.Checked = True
        Else
            chkNoCms.Checked = False
        End If

        If Mid(mVecPdv, 24, 1) = "1" Then
            'REALIZAR RESPALDO BD CERRADAS
            chkBDCer.Checked = True
        Else
            chkBDCer.Checked = False
        End If

        If Mid(mVecPdv, 25, 1) = "1" Then
            'REALIZAR RESPALDO BD RECIBIDAS
            chkBDRec.Checked = True
        Else
            chkBDRec.Checked = False
        End If

        If Mid(mVecPdv, 26, 1) = "1" Then
            'VALIDAD RFC PEDIDO IMP. AUT.
            chkBDRfc.Checked = True
        Else
            chkBDRfc.Checked = False
        End If

        If Mid(mVecPdv, 27, 1) = "1" Then
            'No Consultar Importes de ultimos comodines asignados
            chkNoCmdCons.Checked = True
        Else
            chkNoCmdCons.Checked = False
        End If

        If Mid(mVecPdv, 28, 1) = "1" Then
            'SOLO PRODUCTO REP
            cmbProRep.SelectedIndex = 1
        Else
            ' cmbProRep must hold at least two items, because index 1 is chosen when position 28
            ' is "1" and index 0 otherwise.
            cmbProRep.SelectedIndex = 0
        End If

        ' Positions 13 to 22 are not flags. They hold five two-character fields that fill txtP1 to
        ' txtP5, and strPorcPropInc keeps the same ten characters as one string. For example,
        ' "0510152025" gives "05", "10", "15", "20" and "25". The flag at position 23 starts right
        ' after, so these fields cannot grow without moving every later flag.
        strPorcPropInc = Mid(mVecPdv, 13, 10)
        txtP1.Text = Mid(mVecPdv, 13, 2)
        txtP2.Text = Mid(mVecPdv, 15, 2)
        txtP3.Text = Mid(mVecPdv, 17, 2)
        txtP4.Text = Mid(mVecPdv, 19, 2)
        txtP5.Text = Mid(mVecPdv, 21, 2)

        ' Single-character flags resume at position 29, after the five two-character fields and
        ' the flags at 23 to 28.
        If Mid(mVecPdv, 29, 1) = "1" Then
            'La funcion es para que BackOffice no tome en cuenta los Kioskos que no Hayan Vendido en el dia para Cierre Diario y Txs
            chkBKnoVta.Checked = True
        Else
            chkBKnoVta.Checked = False
        End If

        If Mid(mVecPdv, 30, 1) = "1" Then
            'La funcion es para que NO Cierre Cuentas Aun Cuando Este en 1
            chkNoCieCtaAbi.Checked = True
        Else
            chkNoCieCtaAbi.Checked = False
        End If
        If Mid(mVecPdv, 31, 1) = "1" Then
            'La funcion es para Utilizar la Bonificacion o NO de Entregar Comision de Cancelacion
            chkBonCms.Checked = True
        Else
            chkBonCms.Checked = False
        End If

        'No Exhibir Nombre de Comodín Asignado
        If Mid(mVecPdv, 32, 1) = "1" Then
            chkNoExhNomAsigCmd.Checked = True
        Else
            chkNoExhNomAsigCmd.Checked = False
        End If

        'No Exhibir Opcion de Captura de Tipo de Entrega en Cancelación
        If Mid(mVecPdv, 33, 1) = "1" Then
            chkNoExhTipEnNot.Checked = True
        Else
            chkNoExhTipEnNot.Checked = False
        End If

        'No Exhibir Opcion de Captura de Tipo de Entrega en Comodin
        If Mid(mVecPdv, 34, 1) = "1" Then
            chkNoExhTipEnCmd.Checked = True
        Else
            chkNoExhTipEnCmd.Checked = False
        End If

        'Enriquecer al alta de usuario la Clave de Operador con Datos Alternos
        If Mid(mVecPdv, 35, 1) = "1" Then
            chkEnrAlt.Checked = True
        Else
            chkEnrAlt.Checked = False
        End If

        'Inicio de Enriquecer al alta de usuario la Clave de Operador con Datos Alternos
        If Mid(mVecPdv, 36, 1) = "1" Then
            chkIniEnrAlt.Checked = True
        Else
            chkIniEnrAlt.Checked = False
        End If

        'Agrego Comodin a Comodin Principal
        If Mid(mVecPdv, 37, 1) = "1" Then
            chkAgrCmb.Checked = True
        Else
            chkAgrCmb.Checked = False
        End If

        'Detecta el Iva Hasta Treinta y Nueve Días en los Saldos de Anticipos de Recarga.
        If Mid(mVecPdv, 38, 1) = "1" Then
            chkIvaNo.Checked = True
        Else
            chkIvaNo.Checked = False
        End If

        'Transmitir o Enviar los IMPORTES Automaticamente o Manualmente en el Inicio del PDV.
        If Mid(mVecPdv, 39, 1) = "1" Then
            chkIniSvrImp.Checked = True
        Else
            chkIniSvrImp.Checked = False
        End If

        'The function is to update the pos options@update the validation function at the start of sipham and update the parameters from lines and update users with line operators.
        If Mid(mVecPdv, 40, 1) = "1" Then
            chkActLin.Checked = True
        Else
            chkActLin.Checked = False

        End If

        'The function is to restore only a few tables in the database database and edit.
        If Mid(mVecPdv, 41, 1) = "1" Then
            chkBdOpe.Checked = True
        Else
            chkBdOpe.Checked = False

        End If

        'The function of backing up the namesake with the filename of the most recent backup bd.
        If Mid(mVecPdv, 42, 1) = "1" Then
            chkBdNom.Checked = True
        Else
            chkBdNom.Checked = False

        End If

        'Function is the connection between both cash registers posts (the self)
        If Mid(mVecPdv, 43, 1) = "1" Then
            chkEyS.Checked = True
        Else
            chkEyS.Checked = False

        End If

        'The functionality is the backup of a small table Client accounts (bd_teiTcc).
        If Mid(mVecPdv, 44, 1) = "1" Then
            chkBdCxc.Checked = True
        Else
            chkBdCxc.Checked = False

        End If

        'NO USAR. HABILITAR FUNCIONALIDADES EJECUTADAS DESDE DENTRO DE LA DLL /EXHIBE SUCURSALES
        If Mid(mVecPdv, 45, 1) = "1" Then
            chkExhSuc.Checked = True
        Else
            chkExhSuc.Checked = False

        End If

        'The function is to send the report by email 
        If Mid(mVecPdv, 46, 1) = "1" Then
            chkEnvRepAud.Checked = True
        Else
            chkEnvRepAud.Checked = False

        End If

        'The function is to display the tickets check box and that was print.
        If Mid(mVecPdv, 47, 1) = "1" Then
            chkPrgImp.Checked = True
        Else
            chkPrgImp.Checked = False

        End If

        If Mid(mVecPdv, 48, 1) = "1" Then
            chkSvrCmd.Checked = True
        Else
            chkSvrCmd.Checked = False

        End If
        If Mid(mVecPdv, 49, 1) = "1" Then
            chkCmdSepNot.Checked = True
        Else
            chkCmdSepNot.Checked = False

        End If
        If Mid(mVecPdv, 50, 1) = "1" Then
            chkRepCmd.Checked = True
        Else
            chkRepCmd.Checked = False

        End If
        If Mid(mVecPdv, 51, 1) = "1" Then
            chkImpAdi.Checked = True
        Else
            chkImpAdi.Checked = False

        End If

        'The function is enabling backup databank annual array.
        If Mid(mVecPdv, 52, 1) = "1" Then
            chkBDAnv.Checked = True
        Else
            chkBDAnv.Checked = False

        End If

        'The function is to run the backup databank monthly array.
        If Mid(mVecPdv, 53, 1) = "1" Then
            chkBDAvt.Checked = True
        Else
            chkBDAvt.Checked = False

        End If

        'The function is to display errors to the latest operator.
        If Mid(mVecPdv, 54, 1) = "1" Then
            chkAlert.Checked = True
        Else
            chkAlert.Checked = False

        End If

        'Reserved
        If Mid(mVecPdv, 55, 1) = "1" Then
            chkIniFol.Checked = True
        Else
            chkIniFol.Checked = False

        End If

        'The function is that for subsequent orders comodines validated fields only display their value.
        If Mid(mVecPdv, 56, 1) = "1" Then
            chkCmdCon.Checked = True
        Else
            chkCmdCon.Checked = False


        End If
        'The function is that only reproduces various occurrences.
        If Mid(mVecPdv, 57, 1) = "1" Then
            chkNoUno.Checked = True
        Else
            chkNoUno.Checked = False

        End If
        'reserver 
        If Mid(mVecPdv, 58, 1) = "1" Then
            chkEstPun.Checked = True
        Else
            chkEstPun.Checked = False

        End If
        'reserved
        If Mid(mVecPdv, 59, 1) = "1" Then
            chkCtaAlfa.Checked = True
        Else
            chkCtaAlfa.Checked = False

        End If
        'The to that allows the exhibited NOT zero account.
        If Mid(mVecPdv, 61, 1) = "1" Then
            ' Position 60 is not read by this method; the flags continue at 61.
            chkNoEliCtaZro.Checked = True
        Else
            chkNoEliCtaZro.Checked = False

        End If
        'The function is to request solution financier arts..
        If Mid(mVecPdv, 62, 1) = "1" Then
            chkSolEfeArq.Checked = True
        Else
            chkSolEfeArq.Checked = False

        End If
        'The function is that the order is not pending certificate validated.
        If Mid(mVecPdv, 64, 1) = "1" Then
            ' Position 63 is not read by this method.
            chkValCer.Checked = True
        Else
            chkValCer.Checked = False

        End If
        'The function is that the order is not pending points validated.
        If Mid(mVecPdv, 65, 1) = "1" Then
            chkValPun.Checked = True
        Else
            chkValPun.Checked = False

        End If

        'Enable function on demand bd backup
        If Mid(mVecPdv, 66, 1) = "1" Then
            chkBakEsp.Checked = True
        Else
            chkBakEsp.Checked = False

        End If

        If Mid(mVecPdv, 67, 1) = "1" Then
            chkActVerPos.Checked = True
        Else
            chkActVerPos.Checked = False

        End If

        'Active meta-request for solutions in their digital and systematic
        If Mid(mVecPdv, 68, 1) = "1" Then
            chkSolHueDig.Checked = True
        Else
            chkSolHueDig.Checked = False

        End If

        'The function is mask required for the entry of certificate numbers .
        If Mid(mVecPdv, 69, 1) = "1" Then
            chkMskCer.Checked = True
        Else
            chkMskCer.Checked = False

        End If

        If Mid(mVecPdv, 70, 1) = "1" Then
            chkMskPun.Checked = True
        Else
            chkMskPun.Checked = False

        End If

        'Not Use
        If Mid(mVecPdv, 99, 1) = "1" Then
            ' Positions 71 to 98 are not read by this method; the flags continue at 99.
            chkNip.Checked = True
        Else
            chkNip.Checked = False


        End If


        'Not Use
        If Mid(mVecPdv, 100, 1) = "1" Then
            chkCmd.Checked = True
        Else
            chkCmd.Checked = False

        End If


        'No usar esta funcion
        If Mid(mVecPdv, 101, 1) = "1" Then
            chkImpCie.Checked = True
        Else
            chkImpCie.Checked = False

        End If


        'Function is exhibit the monthly summaries corresponds to the sale of the current month.
        If Mid(mVecPdv, 107, 1) = "1" Then
            ' Positions 102 to 106 are not read by this method.
            chkResMes.Checked = True
        Else
            chkResMes.Checked = False

        End If

        'The backup bd webserver
        If Mid(mVecPdv, 108, 1) = "1" Then
            chkBdWeb.Checked = True
        Else
            chkBdWeb.Checked = False

        End If

        'Despliega toda la consulta de comodines en el cmbComodines
        If Mid(mVecPdv, 109, 1) = "1" Then
            chkAgrCB.Checked = True
        Else
            chkAgrCB.Checked = False

        End If

        'Habilita la opcion para Re-etiquetar las ventas con importe
        If Mid(mVecPdv, 110, 1) = "1" Then
            chkEnr2da.Checked = True
        Else
            chkEnr2da.Checked = False

        End If

        'Texto de impuestos adicionales 1 y 2
        Try
            ' Positions 111 to 113 and 114 to 116 hold three-character label texts, not flags. A
            ' flag string that ends before position 111 leaves both labels empty, and one that
            ' ends inside the range gives a shorter text. The flag at 117 starts right after these
            ' six characters.
            lblImp1.Text = Mid(mVecPdv, 111, 3)
            lblImp2.Text = Mid(mVecPdv, 114, 3)
        Catch ex As Exception
        End Try

        'Reemviar Mensaje
        If Mid(mVecPdv, 117, 1) = "1" Then
            chkReEnv.Checked = True
        Else
            chkReEnv.Checked = False

        End If

        'No Sale del Proceso al Bajar Datos
        If Mid(mVecPdv, 118, 1) = "1" Then
            chkNoSal.Checked = True
        Else
            chkNoSal.Checked = False

        End If

        'No Desplegar Error Iva de Puntos-Dinero
        If Mid(mVecPdv, 119, 1) = "1" Then
            chkNoIvaPun.Checked = True
        Else
            chkNoIvaPun.Checked = False

        End If

        'Habilita la Opcion Reservaciones cuando NO Tiene Línea
        If Mid(mVecPdv, 120, 1) = "1" Then
            chkRes.Checked = True
        Else
            chkRes.Checked = False

        End If

        'Plataforma
        If Mid(mVecPdv, 121, 1) = "1" Then
            chkPlat.Checked = True
        Else
            chkPlat.Checked = False

        End If

        'Capacidad de Mandar Arreglos a Nivel Cadena de Vendedoras
        If Mid(mVecPdv, 122, 1) = "1" Then
            chkTodSuc.Checked = True
        Else
            chkTodSuc.Checked = False

        End If

        'Sincronizar Salidas de Efectivo para Cobrar
        If Mid(mVecPdv, 123, 1) = "1" Then
            chkSalVen.Checked = True
        Else
            chkSalVen.Checked = False

        End If

        'The function is to request only a few tables in the database database and edit. Cuentas por Pagar
        If Mid(mVecPdv, 124, 1) = "1" Then
            chkBdCxp.Checked = True
        Else
            chkBdCxp.Checked = False

        End If

        If Mid(mVecPdv, 125, 1) = "1" Then
            chkBdCnt.Checked = True
        Else
            chkBdCnt.Checked = False

        End If

        'The function is to enable the captured Name Central Engine
        If Mid(mVecPdv, 126, 1) = "1" Then
            chkNomCE.Checked = True
        Else
            chkNomCE.Checked = False

        End If

        'Inserta Nombre de la BD que hay que resturar
        If Mid(mVecPdv, 127, 1) = "1" Then
            chkNbRss.Checked = True
        Else
            chkNbRss.Checked = False

        End If

        'Solo muestra el comprobante 91 ticket en la cuenta clientes.
        If Mid(mVecPdv, 128, 1) = "1" Then
            chkSolo91Tc.Checked = True
        Else
            chkSolo91Tc.Checked = False

        End If

        'Consulta en SvrOpe BDMercta los documentos original y cancelador/1000102
        If Mid(mVecPdv, 129, 1) = "1" Then
            chkSolDoc.Checked = True
        Else
            chkSolDoc.Checked = False

        End If

        'Cuando esta En 1, No Valida RFC en Servidor, Solo Toma en cuenta los EFEACT
        If Mid(mVecPdv, 130, 1) = "1" Then
            chkNoValRfc.Checked = True
        Else
            chkNoValRfc.Checked = False

        End If


        'Dll sin navegacion
        If Mid(mVecPdv, 131, 1) = "1" Then
            cmbTieAir.SelectedIndex = 1
        Else
            ' cmbTieAir must hold at least two items, because index 1 is chosen when position 131
            ' is "1" and index 0 otherwise.
            cmbTieAir.SelectedIndex = 0
        End If

        If Mid(mVecPdv, 132, 1) = "1" Then
            chkNoExhDatEnCmd.Checked = True
        Else
            chkNoExhDatEnCmd.Checked = False

        End If
        'Muestra los Archivos alojados en "C:/Adi-Pdv"
        If Mid(mVecPdv, 133, 1) = "1" Then
            chkAdi.Checked = True
        Else
            chkAdi.Checked = False
        End If

        'Observaciones de Tipo de Cambio
        If Mid(mVecPdv, 134, 1) = "1" Then
            chkEpTip.Checked = True
        Else
            chkEpTip.Checked = False
        End If

        'Habilitar Efectivo En Tramites
        If Mid(mVecPdv, 135, 1) = "1" Then
            chkHabEPT.Checked = True
        Else
            chkHabEPT.Checked = False
        End If

        'No Abrir Caja 92
        If Mid(mVecPdv, 136, 1) = "1" Then
            chkNoAbrCaj92.Checked = True
        Else
            chkNoAbrCaj92.Checked = False
        End If

        'Borrar recibas
        If Mid(mVecPdv, 137, 1) = "1" Then
            chkBorRec.Checked = True
        Else
            chkBorRec.Checked = False
        End If

        'No Imprimir
        If Mid(mVecPdv, 138, 1) = "1" Then
            chkNoImp.Checked = True
        Else
            chkNoImp.Checked = False
        End If

        'ChkNoBakNotas
        If Mid(mVecPdv, 139, 1) = "1" Then
            ChkNoBakNotas.Checked = True
        Else
            ChkNoBakNotas.Checked = False
        End If

        'NO USAR
        If Mid(mVecPdv, 140, 1) = "1" Then
            chkEsTab.Checked = True
        Else
            chkEsTab.Checked = False
        End If

        'Quitar Datos de Contacto Cliente   NO USAR
        If Mid(mVecPdv, 141, 1) = "1" Then
            chkPdvC.Checked = True
        Else
            chkPdvC.Checked = False
        End If

        'No permite entrar a la direccion de internet, cuando el PDV LO MARQUE
        If Mid(mVecPdv, 142, 1) = "1" Then
            chkPorLoc.Checked = True
        Else
            chkPorLoc.Checked = False
        End If

        'Esta funcion debera de ir tambien con el parametro de inicio de tramites
        If Mid(mVecPdv, 143, 1) = "1" Then
            chkActCto.Checked = True
        Else
            chkActCto.Checked = False
        End If

        'Request for bd cobros and pagos from last day of bd from table cobros_pagos
        If Mid(mVecPdv, 144, 1) = "1" Then
            chkBorGpo.Checked = True
        Else
            chkBorGpo.Checked = False
        End If

        'Esta funcion se prende cuando es la tienda que trabajara con tramites de inscripcionPaisano VIP
        If Mid(mVecPdv, 145, 1) = "1" Then
            chkBorIns.Checked = True
        Else
            chkBorIns.Checked = False
        End If

        'Muestra TextBox para Cambiar Nombre de Sucursal desde Sistema
        If Mid(mVecPdv, 146, 1) = "1" Then
            chkNomSuc.Checked = True
        Else
            chkNomSuc.Checked = False
        End If

        'Borrar directorio Tamtax
        If Mid(mVecPdv, 147, 1) = "1" Then
            chkBorTab.Checked = True
        Else
            chkBorTab.Checked = False
        End If

        'Enviar Reporte Funcion
        If Mid(mVecPdv, 148, 1) = "1" Then
            chkEnvRep.Checked = True
        Else
            chkEnvRep.Checked = False
        End If

        'Solo para las cajas Acretivas
        If Mid(mVecPdv, 149, 1) = "1" Then
            chkSolArq.Checked = True
        Else
            chkSolArq.Checked = False
        End If

        'NO AGREGE AUTOMATICAMENTE A PORTAPASES
        If Mid(mVecPdv, 150, 1) = "1" Then
            chkNoAgr.Checked = True
        Else
            chkNoAgr.Checked = False
        End If

        'Exhibe toda la cadena de Empresas
        If Mid(mVecPdv, 151, 1) = "1" Then
            chkTodEmp.Checked = True
        Else
            chkTodEmp.Checked = False
        End If

        'No imprimir 09
        If Mid(mVecPdv, 152, 1) = "1" Then
            chkNoImp09.Checked = True
        Else
            chkNoImp09.Checked = False
        End If

        'SINCRONIZA LAS EFECTIVAS DE CAJERA PARA CAJAS NO PARTIDAS
        If Mid(mVecPdv, 153, 1) = "1" Then
            chkEfeCaj.Checked = True
        Else
            chkEfeCaj.Checked = False
        End If

        'PARAMETRO NO PERMITE ARQUEAR AL REALIZAR UN AUTORIZADOR NI ANTES DE LAS 12 SI REALIZO UNA INGRESO
        If Mid(mVecPdv, 154, 1) = "1" Then
            ChkNoArq.Checked = True
        Else
            ChkNoArq.Checked = False
        End If

        'NO PERMITE IMPRMIR DOCUMENTOS EN 0
        If Mid(mVecPdv, 155, 1) = "1" Then
            chkNoDocZro.Checked = True
        Else
            chkNoDocZro.Checked = False
        End If

        'PONE LA ADI DE RESULTADOS ANTES DE IMPRIMIR PARA QUE LO LEA SETRA
        If Mid(mVecPdv, 156, 1) = "1" Then
            chkResEys.Checked = True
        Else
            chkResEys.Checked = False
        End If


    End Sub

End Class
