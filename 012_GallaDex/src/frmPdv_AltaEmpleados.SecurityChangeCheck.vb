Imports ControlTextBoxString

Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form


#Region "VALIDACIONES"

    ''' <summary>
    ''' Compares the edited security values against the copies held in the *Seg fields and sets
    ''' bolCamSeg when any of them differs. It only reads fields and controls. Apart from strMsg and
    ''' bolCamSeg, nothing is written.
    ''' </summary>
    Private Sub Verificar_CambiosSeg()
        ' Every check below can only set the flag to True and none clears it. The result is an OR
        ' over all comparisons, so their order does not matter and all of them always run. The
        ' reset here is what lets a later call report False after the values match again.
        bolCamSeg = False
        ' VB string comparison treats Nothing and "" as equal. A blank text box therefore matches
        ' an unset saved value.
        If strNomLSeg <> txtNomL.Text Then
            bolCamSeg = True
        End If
        If strNomCSeg <> txtNomC.Text Then
            bolCamSeg = True
        End If
        ' Only the first character of strAut is compared, so differences in later characters of
        ' strAut do not mark the record as changed.
        If strAutSeg <> Mid(strAut, 1, 1) Then
            bolCamSeg = True
        End If
        If strPswSeg <> txtPsw.Text Then
            bolCamSeg = True
        End If
        If strEmailSeg <> txtEmail.Text Then
            bolCamSeg = True
        End If
        ' Decimal and integer limits are compared exactly. A cash limit of 100.00 against 100.001
        ' counts as a change, while the same value with different trailing zeros does not.
        If decMaxEfeSeg <> decMaxEfe Then
            bolCamSeg = True
        End If
        If intMaxCtaSeg <> intMaxCta Then
            bolCamSeg = True
        End If
        ' Positions are 1-based. Mid returns an empty string when the position is past the end of
        ' the string. So if the two vectors differ in length, any position covered by only one of
        ' them counts as a change. For example, a 150-character mVecEmp against a 200-character
        ' strVecSeg holding "0" at 199 compares "" with "0" and sets the flag. Positions past the
        ' end of both strings compare "" with "" and count as unchanged.
        If Mid(mVecEmp, 1, 1) <> Mid(strVecSeg, 1, 1) Then '1=ACTIVA LA CAJA REGISTRADORA
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 2, 1) <> Mid(strVecSeg, 2, 1) Then '2=ACTIVAR DEVOLUCIONES
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 3, 1) <> Mid(strVecSeg, 3, 1) Then '3=ACTIVAR CANCELACION DIRECTA
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 4, 1) <> Mid(strVecSeg, 4, 1) Then '4=ACTIVAR VENTAS A CREDITO
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 5, 1) <> Mid(strVecSeg, 5, 1) Then '5=ACTIVAR RECIBIR ABONOS C X C
            ' strMsg is not cleared in this method. Each call where position 5 differs appends
            ' another " AutCobCta" plus the new character, for example " AutCobCta1", after
            ' whatever strMsg already held. Position 5 is the only position that writes to strMsg.
            strMsg = strMsg + " AutCobCta" + Mid(mVecEmp, 5, 1)
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 6, 1) <> Mid(strVecSeg, 6, 1) Then '6=ACTIVAR RECIBIR ABONOS C X P
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 7, 1) <> Mid(strVecSeg, 7, 1) Then '7=ACTIVA VER GANANCIAS EN VENTAS
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 8, 1) <> Mid(strVecSeg, 8, 1) Then '8=ACTIVA EL ESTADO DE PEDIDOS   (EN DESARROLLO)
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 9, 1) <> Mid(strVecSeg, 9, 1) Then '9=Caja  30-JUN-09 vista general de ventas,estadisticas,promedios y territorios
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 10, 1) <> Mid(strVecSeg, 10, 1) Then '10=ACTIVAR VENTA POR SERVICIO BASICO
            bolCamSeg = True
        End If

        ' Positions 11-49 have no explicit check here and are compared only in the loop further
        ' down.
        If Mid(mVecEmp, 50, 1) <> Mid(strVecSeg, 50, 1) Then '50=ACTIVAR REPARTIDOR
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 51, 1) <> Mid(strVecSeg, 51, 1) Then '51=AutCancelTraspaso
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 52, 1) <> Mid(strVecSeg, 52, 1) Then '52=AUTORIZACION CONSULTAR GASTOS
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 53, 1) <> Mid(strVecSeg, 53, 1) Then '53=REGISTRO ENTRADAS MERCANCIA EN TRANSITO LLEGADA
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 54, 1) <> Mid(strVecSeg, 54, 1) Then '54=REGISTRO TRASPASOS MERCANCIA EN TRANSITO LLEGADA
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 55, 1) <> Mid(strVecSeg, 55, 1) Then '55= NO USA
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 56, 1) <> Mid(strVecSeg, 56, 1) Then '56=NO USA
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 57, 1) <> Mid(strVecSeg, 57, 1) Then '57=1DESACTIVA ACCESO AL CONTROL DE CAJA   (EN DESARROLLO)
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 58, 1) <> Mid(strVecSeg, 58, 1) Then '58= ACTIVA MODULO MONEDEROS ELECTRONICOS GASTOS
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 59, 1) <> Mid(strVecSeg, 59, 1) Then '59= CAJA NO SE USA YA
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 60, 1) <> Mid(strVecSeg, 60, 1) Then '60= ACTIVAR ENÑACE DE PAGINAS
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 61, 1) <> Mid(strVecSeg, 61, 1) Then '61=Activa el modulo de sms
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 62, 1) <> Mid(strVecSeg, 62, 1) Then       '62=cuando se activa solicita el ingreso de tarjeta anterior para supervisiòn si hay una tarjeta registrada
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 63, 1) <> Mid(strVecSeg, 63, 1) Then       '63=Segundo retiro cuando estan sin custodia
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 64, 1) <> Mid(strVecSeg, 64, 1) Then       '64=autoriza cobranza en caja aparte de las cuentas por cobrar,para ventas y gastos
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 65, 1) <> Mid(strVecSeg, 65, 1) Then       '65=autoriza hacer retiros de caja
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 66, 1) <> Mid(strVecSeg, 66, 1) Then       '66=Autoriza que el cheque tenga vigencia abierta
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 67, 1) <> Mid(strVecSeg, 67, 1) Then       '67=Reportes
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 68, 1) <> Mid(strVecSeg, 68, 1) Then       '68=Autorización corte
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 69, 1) <> Mid(strVecSeg, 69, 1) Then       '69=Pdv imprimir pre ticket
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 70, 1) <> Mid(strVecSeg, 70, 1) Then       '70= Ventas aplicar descuento general
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 71, 1) <> Mid(strVecSeg, 71, 1) Then       '71= Ventas registro contable e inventario
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 72, 1) <> Mid(strVecSeg, 72, 1) Then
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 73, 1) <> Mid(strVecSeg, 73, 1) Then       '73= Ventas aplicar descuento xxyyzzz
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 74, 1) <> Mid(strVecSeg, 74, 1) Then       '74= Autorización venta directa cuando solo hay traspasos 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 75, 1) <> Mid(strVecSeg, 75, 1) Then       '75= Autorización gastos 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 76, 1) <> Mid(strVecSeg, 76, 1) Then       '76= Autorización traspasos entre empresas autorizadas  
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 77, 1) <> Mid(strVecSeg, 77, 1) Then       '77= Autorización gastos lote 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 78, 1) <> Mid(strVecSeg, 78, 1) Then       '78= Autorización Traspasos registros resumen/detallado    
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 79, 1) <> Mid(strVecSeg, 79, 1) Then       '79= Generar traspaso en el momento en pantalla    
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 80, 1) <> Mid(strVecSeg, 80, 1) Then       '80= Activar precios en pantalla venta    
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 81, 1) <> Mid(strVecSeg, 81, 1) Then       '81= Activar precios 1 GN2J  
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 82, 1) <> Mid(strVecSeg, 82, 1) Then       '82= Activar precios 3 A2J   
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 83, 1) <> Mid(strVecSeg, 83, 1) Then       '83= Activar todos los precios   
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 84, 1) <> Mid(strVecSeg, 84, 1) Then       '84= Activar precios paretos   
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 85, 1) <> Mid(strVecSeg, 85, 1) Then       '85= Desactiva registro entradas contable /llegadas  
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 86, 1) <> Mid(strVecSeg, 86, 1) Then       '86= Registro entradas llegada por factura UUID  
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 87, 1) <> Mid(strVecSeg, 87, 1) Then       '87= activa registro de entradas pendiente pago y llegadas   
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 88, 1) <> Mid(strVecSeg, 88, 1) Then       '88= activa registro entradas consignacion factura/llegadas   
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 89, 1) <> Mid(strVecSeg, 89, 1) Then       '89= activa registro entradas consignacion factura/llegadas   
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 90, 1) <> Mid(strVecSeg, 90, 1) Then       '90= Activa checado de devolucion contra llegada con entrada pdv 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 91, 1) <> Mid(strVecSeg, 91, 1) Then       '91= activa ventas a credito por factura contra llegada 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 92, 1) <> Mid(strVecSeg, 92, 1) Then       '92= Activar claves unicas de barra por empresa 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 93, 1) <> Mid(strVecSeg, 93, 1) Then       '93= Activar generador de factura para cajero 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 94, 1) <> Mid(strVecSeg, 94, 1) Then       '94= Activar visualizar tickets por pc  
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 95, 1) <> Mid(strVecSeg, 95, 1) Then       '95= Activa el cambio de estado de produccion y facturar para traspasos transito  
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 96, 1) <> Mid(strVecSeg, 96, 1) Then       '96= Activa salidas directas de venta 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 97, 1) <> Mid(strVecSeg, 97, 1) Then       '97= Activa traspasar lotes transitos pendientes de recibir 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 98, 1) <> Mid(strVecSeg, 98, 1) Then       '98= Activa la impresión avanzada con logo now 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 99, 1) <> Mid(strVecSeg, 99, 1) Then       '99= Activa la bascula inteligente buro20 
            bolCamSeg = True
        End If
        ' Explicit checks resume at 112 because 100-111, except 107, are handled in the loop
        ' further down.
        If Mid(mVecEmp, 112, 1) <> Mid(strVecSeg, 112, 1) Then         '112 Activar generador ticket automatico
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 113, 1) <> Mid(strVecSeg, 113, 1) Then         '113 Activar generador ticket solo venta
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 114, 1) <> Mid(strVecSeg, 114, 1) Then         '114 Activar ventas bloqueadas revision contable
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 115, 1) <> Mid(strVecSeg, 115, 1) Then         '115 Active impresión avanzada fuente gigante
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 116, 1) <> Mid(strVecSeg, 116, 1) Then         '116 Que solo pida clave supervisor al autorizar Reporte z 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 117, 1) <> Mid(strVecSeg, 117, 1) Then         '117 Desactiva cobranza de producto
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 118, 1) <> Mid(strVecSeg, 118, 1) Then         '118 Activa comisiones
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 119, 1) <> Mid(strVecSeg, 119, 1) Then         '119  registra franquicia
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 120, 1) <> Mid(strVecSeg, 120, 1) Then         '120  registra denominaciones
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 121, 1) <> Mid(strVecSeg, 121, 1) Then         '121  solicita supervisor para retiro final
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 122, 1) <> Mid(strVecSeg, 122, 1) Then         '122  solicita servicio basico monedero electronico
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 123, 1) <> Mid(strVecSeg, 123, 1) Then         '123  activa check de entrada transito a transito
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 124, 1) <> Mid(strVecSeg, 124, 1) Then         '124  presupuesto de ventas
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 125, 1) <> Mid(strVecSeg, 125, 1) Then         '125  activa checado completo de entradas a transito
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 126, 1) <> Mid(strVecSeg, 126, 1) Then         '126  envio a devoluciòn automático producto caducado
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 127, 1) <> Mid(strVecSeg, 127, 1) Then         '127  envio a promociòn automático producto caducado
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 128, 1) <> Mid(strVecSeg, 128, 1) Then         '128  antes de recibir entrada debe hacer recepciòn de paquetería
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 129, 1) <> Mid(strVecSeg, 129, 1) Then         '129  activa helados ventas
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 130, 1) <> Mid(strVecSeg, 130, 1) Then         '130  activa dialogos abiertos
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 131, 1) <> Mid(strVecSeg, 131, 1) Then         '131  activa fondos base
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 132, 1) <> Mid(strVecSeg, 132, 1) Then         '132  activa denominaciones agiles
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 133, 1) <> Mid(strVecSeg, 133, 1) Then         '133  muestra porcentaje descuento en tickets
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 134, 1) <> Mid(strVecSeg, 134, 1) Then         '134  muestra elimina ventas revision contable
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 135, 1) <> Mid(strVecSeg, 135, 1) Then         '135  En pdv revisa bloqueo por revision contable para modificar precios
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 136, 1) <> Mid(strVecSeg, 136, 1) Then         '136 activa venti rapida pill 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 137, 1) <> Mid(strVecSeg, 137, 1) Then         '137 al cambiar de estado de conciliacion a produccion en transitos permite traspasar
            bolCamSeg = True
        End If

        If Mid(mVecEmp, 138, 1) <> Mid(strVecSeg, 138, 1) Then         '138 activa querys de proceso en segundo plano consultas rapidas
            bolCamSeg = True
        End If


        If Mid(mVecEmp, 139, 1) <> Mid(strVecSeg, 139, 1) Then         '139 activa querys de proceso en segundo plano consultas lentas
            bolCamSeg = True
        End If

        If Mid(mVecEmp, 140, 1) <> Mid(strVecSeg, 140, 1) Then         '140 activa querys de proceso en primer plano consultas rapidas
            bolCamSeg = True
        End If

        If Mid(mVecEmp, 141, 1) <> Mid(strVecSeg, 141, 1) Then         '141 activa querys de proceso en primer plano consultas lentas
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 142, 1) <> Mid(strVecSeg, 142, 1) Then         '142 permite traspasa entradas presionando el boton aunque no tienen conteos detallados 
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 143, 1) <> Mid(strVecSeg, 143, 1) Then         '143 activa seccion borrar pedidos 1
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 144, 1) <> Mid(strVecSeg, 144, 1) Then         '144 activa seccion borrar pedidos 2
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 145, 1) <> Mid(strVecSeg, 145, 1) Then         '145 activa captura de codigos especiales en string grid1
            bolCamSeg = True
        End If

        If Mid(mVecEmp, 146, 1) <> Mid(strVecSeg, 146, 1) Then         '146 activa boton traspasar parcial resumen al momento
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 147, 1) <> Mid(strVecSeg, 147, 1) Then         '147 activa publicacion de topes de maximo-minimo en impresiones de entradas-salidas-traspasos y ventas automaticas-manuales
            bolCamSeg = True
        End If
        If Mid(mVecEmp, 148, 1) <> Mid(strVecSeg, 148, 1) Then         '148 activa seccion borrar pedidos 2
            bolCamSeg = True
        End If

        If Mid(mVecEmp, 149, 1) <> Mid(strVecSeg, 149, 1) Then         '149 activa promociones adicionales
            bolCamSeg = True
        End If

        If Mid(mVecEmp, 150, 1) <> Mid(strVecSeg, 150, 1) Then         '150 desactiva la actualizacion directa en motherboard boton actualizar en relacion al boton registrar
            bolCamSeg = True
        End If

        ' Position 199 is checked outside the loop, so it is compared whatever the value of
        ' intMaxOpc.
        If Mid(mVecEmp, 199, 1) <> Mid(strVecSeg, 199, 1) Then         '199 desactiva la actualizacion directa en motherboard boton actualizar en relacion al boton registrar
            bolCamSeg = True
        End If
        ' Position 107 lies between the loop ranges 100-106 and 108-111, so this explicit check is
        ' the only place it is compared.
        If Mid(mVecEmp, 107, 1) <> Mid(strVecSeg, 107, 1) Then         '107 Pedir token al imprimir ticket
            bolCamSeg = True
        End If
        ' The point-of-sale vector is compared as a whole string, not character by character. Any
        ' difference in length or content counts as a change.
        If mVecEmpPos <> strVecEmpPosSeg Then       '13=Pago en efectivo en punto de venta
            bolCamSeg = True
        End If

        ' The loop covers only the flag ranges that have no explicit check: 11-49, 100-106 and
        ' 108-111. Those ranges are reached only up to intMaxOpc, so with intMaxOpc at 40,
        ' positions 41-49 and 100-111 are never compared. Positions 151-194, 196-198 and anything
        ' past 199 are compared nowhere, so editing them never sets bolCamSeg.
        For intI = 1 To intMaxOpc
            Select Case intI
                Case 11 To 49
                    If Mid(mVecEmp, intI, 1) <> Mid(strVecSeg, intI, 1) Then
                        bolCamSeg = True
                    End If
                Case 100 To 106
                    If Mid(mVecEmp, intI, 1) <> Mid(strVecSeg, intI, 1) Then
                        bolCamSeg = True
                    End If
                Case 108 To 111
                    If Mid(mVecEmp, intI, 1) <> Mid(strVecSeg, intI, 1) Then
                        bolCamSeg = True
                    End If
                ' Positions 123, 124, 125 and 130 are also compared explicitly above. Because a
                ' match only sets the flag to True again, dropping either copy leaves the result
                ' the same, as long as intMaxOpc reaches them.
                Case 123
                    If Mid(mVecEmp, intI, 1) <> Mid(strVecSeg, intI, 1) Then
                        bolCamSeg = True
                    End If
                Case 124
                    If Mid(mVecEmp, intI, 1) <> Mid(strVecSeg, intI, 1) Then
                        bolCamSeg = True
                    End If
                Case 125
                    If Mid(mVecEmp, intI, 1) <> Mid(strVecSeg, intI, 1) Then
                        bolCamSeg = True
                    End If
                Case 130
                    If Mid(mVecEmp, intI, 1) <> Mid(strVecSeg, intI, 1) Then
                        bolCamSeg = True
                    End If

            End Select

        Next

        ' Position 195 is compared outside the loop and does not depend on intMaxOpc.
        If Mid(mVecEmp, 195, 1) <> Mid(strVecSeg, 195, 1) Then         '195 PAQUETE
            bolCamSeg = True
        End If

    End Sub

#End Region

End Class
