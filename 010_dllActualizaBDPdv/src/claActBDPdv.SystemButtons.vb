' Seeds and adjusts the point-of-sale tables PdvBas and PdvTpo by building SQL text into the
' shared strDatos field and handing it to Actualiza_datos2. Button rows follow a fixed pattern: a
' caller assigns the class-level fields intTab, intBtn, strTxt, strImg and intTamLet, then calls
' Alta_TabBas, which reads those fields to build a positional INSERT. Because the fields are
' shared state rather than parameters, each call depends on what was assigned just before it.
' Modificar_TabBas reuses the same fields to update an existing button by tab and button number.
' The PdvTpo routines write fixed literal values instead.
Imports System.Data.SqlClient

Partial Public Class claActBDPdv

    ''' <summary>
    ''' Inserts tab 7 of PdvBas as 65 rows, with button numbers 1 through 65 in ascending order, no
    ''' gaps, and letter size 6 throughout. Every block reassigns all five fields even when they are
    ''' unchanged, so each row is independent of the block before it. A copied block for a new
    ''' button needs the next free intBtn (66 here), plus its own text and image.
    ''' </summary>
    Private Sub Alta_OtrosBotones()

        ' intTamLet = 6 and intTab = 7 are identical in all 65 blocks, so moving this group to
        ' another tab or size means editing every block.
        intTamLet = 6
        intTab = 7
        intBtn = 1
        strTxt = "Autorizar Memo"
        ' Mid$(CurDir(), 1, 2) keeps the first two characters of the current directory. For
        ' example, with a current directory of D:\Apps\Pdv it yields "D:", and the path becomes
        ' D:\SierraDocs\Pdv\Botones\Base\BaseSistema\AutorizarMemo.png. The stored image path
        ' therefore follows whatever drive the process runs from at the moment this executes.
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AutorizarMemo.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 2
        strTxt = "Aceptar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Aceptar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 3
        strTxt = "Auditoría de Tiempos"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AuditoriaDeTiempos.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 4
        strTxt = "A domicilio"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ADomicilio.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 5
        ' Buttons 5, 55 and 65 are written with empty text and an image taken from the Base folder
        ' itself rather than its BaseSistema subfolder. Each still occupies its button number in
        ' the sequence.
        strTxt = ""
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\gris10.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 6
        strTxt = "Activar Todo"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ActivarTodo.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 7
        strTxt = "Activar Plu"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ActivarPlu.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 8
        strTxt = "Actualizar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Actualizar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 9
        strTxt = "Auditoría de Cuentas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AuditoriaDeCuentas.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 10
        strTxt = "Asignar Crédito"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AsignarCredito.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 11
        strTxt = "Abiertas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Abiertas.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 12
        strTxt = "Asignar Nota"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\AsignarNota.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 13
        strTxt = "Borrar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Borrar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 14
        strTxt = "Cancelar Asignación"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarAsignacion.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 15
        strTxt = "Cancelar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Cancelar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 16
        strTxt = "Cobradas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Cobradas.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 17
        strTxt = "Continuar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Continuar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 18
        strTxt = "Cancelar Crédito"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarCredito.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 19
        strTxt = "Cancelar Folio"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarFolio.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 20
        strTxt = "Consumos"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Consumos.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 21
        strTxt = "Consultar Clientes"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ConsultarClientes.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 22
        strTxt = "Comedor"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Comedor.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 23
        strTxt = "Consultar Teléfono"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ConsultarTelefono.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 24
        strTxt = "Cancelar Pedido"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\CancelarPedido.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 25
        strTxt = "Consultar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Consultar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 26
        strTxt = "Detalle"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Detalle.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 27
        strTxt = "Entradas y Salidas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\EntradasySalidas.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 28
        strTxt = "Enviar Correo"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\EnviarCorreo.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 29
        strTxt = "Estado de Cuenta"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\EstadoDeCuenta.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 30
        strTxt = "Folios Cancelados"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\FoliosCancelados.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 31
        strTxt = "Folios"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Folios.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 32
        strTxt = "Folios Modificados"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\FoliosModificados.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 33
        strTxt = "Folio"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Folio.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 34
        strTxt = "Hombres"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Hombres.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 35
        strTxt = "Imprimir"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Imprimir.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 36
        strTxt = "Cobrar en una nota"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\CobrarEnUnaNota.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 37
        strTxt = "Imprimir y enviar correo"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Imprimiryenviar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 38
        strTxt = "Imprimir en una nota"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ImprimirenunaNota.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 39
        strTxt = "Ingresar Datos"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\IngresarDatos.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 40
        strTxt = "Imprimir Todas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ImprimirTodas.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 41
        strTxt = "Instalar Fecha"
        ' Button 41 keeps a label but, unlike its neighbours, takes its image from the Base folder
        ' instead of BaseSistema.
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Naranja1.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 42
        strTxt = "Mujeres"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Mujeres.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 43
        strTxt = "Nueva Transferencia"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\NuevaTransferencia.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 44
        strTxt = "No"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\No.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 45
        strTxt = "Plu Agotado"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\PluAgotado.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 46
        strTxt = "Para Llevar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ParaLlevar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 47
        strTxt = "Pago en Dólares"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\PagoenDlls.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 48
        strTxt = "Por Tarjeta"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\PorTarjeta.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 49
        strTxt = "Reservar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Reservar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 50
        strTxt = "Reservar Mesas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ResevarMesa.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 51
        strTxt = "Reporte de Días Anteriores"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\ReportedeDiasAnteriores.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 52
        strTxt = "Reintentar"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Reintentar.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 53
        strTxt = "Si"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Si.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 54
        strTxt = "Sólo Salidas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SoloSalidas.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 55
        strTxt = ""
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 56
        strTxt = "Sólo Imprimir"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SoloImprimir.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 57
        strTxt = "Sólo Efectivo"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SoloEfectivo.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 58
        strTxt = "Salir"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 59
        strTxt = "Sólo Entradas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\SoloEntradas.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 60
        strTxt = "Todas"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Todas.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 61
        strTxt = "Total"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\Total.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 62
        strTxt = "Una sola nota"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\UnaSolaNota.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 63
        strTxt = "Ventas Por Empleado"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\VentaPorEmpleado.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 64
        strTxt = "Venta Total"
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\BaseSistema\VentaTotal.png"
        Alta_TabBas()


        intTamLet = 6
        intTab = 7
        intBtn = 65
        strTxt = ""
        ' This file name differs from button 5's only in letter case, and on a case-insensitive
        ' Windows file system both resolve to the same file.
        strImg = Mid$(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Base\Gris10.png"
        Alta_TabBas()


    End Sub

    ''' <summary>
    ''' Adds one unlabeled button, number 1 on tab 8, at letter size 6. Its image column receives
    ''' the color name DodgerBlue rather than a file path, so code reading PdvBas_Img gets a color
    ''' name for this row.
    ''' </summary>
    Private Sub Alta_BotonPA()
        intTamLet = 6
        intTab = 8
        intBtn = 1
        strTxt = ""
        strImg = "DodgerBlue"
        Alta_TabBas()

    End Sub


    ''' <summary>
    ''' Sets letter size 8 together with intNegBla, _fontSize, intNorNeg and intColBtn, then writes
    ''' a row through Alta_TabBas. The INSERT reads intTamLet among these, and it takes intTab,
    ''' intBtn, strTxt and strImg from whatever the caller last assigned. Those four must therefore
    ''' be set before this is called.
    ''' </summary>
    Private Sub Asignar_Valores1()

        intTamLet = 8
        intNegBla = 1
        _fontSize = 8
        intNorNeg = 0
        intColBtn = 1
        Alta_TabBas()

    End Sub

    ''' <summary>
    ''' Differs from Asignar_Valores1 only in intNegBla = 0. The same precondition on intTab,
    ''' intBtn, strTxt and strImg applies.
    ''' </summary>
    Private Sub Asignar_Valores2()

        intTamLet = 8
        intNegBla = 0
        _fontSize = 8
        intNorNeg = 0
        intColBtn = 1
        Alta_TabBas()

    End Sub

    ''' <summary>
    ''' Uses the largest size of the four variants, 10, with intNegBla and intNorNeg both 1, so the
    ''' row is written with letter size 10.
    ''' </summary>
    Private Sub Asignar_Valores3()

        intTamLet = 10
        intNegBla = 1
        _fontSize = 10
        intNorNeg = 1
        intColBtn = 1
        Alta_TabBas()

    End Sub

    ''' <summary>
    ''' Uses the smallest size of the four variants, 5, with intNegBla and intNorNeg both 0.
    ''' </summary>
    Private Sub Asignar_Valores4()

        intTamLet = 5
        intNegBla = 0
        _fontSize = 5
        intNorNeg = 0
        intColBtn = 1
        Alta_TabBas()

    End Sub

    ''' <summary>
    ''' Writes one button row from the current values of intTab, intBtn, strTxt, strImg and
    ''' intTamLet. It takes no parameters, so every caller must assign all five first, or values
    ''' left over from the previous button end up in the new row.
    ''' </summary>
    Private Sub Alta_TabBas()

        ' The values are positional with no column list, so their order must match the column
        ' order of PdvBas: tab, button, text, image, two constants of 1, the letter size, and a
        ' trailing 0. Every value, numbers included, is passed through PreparaStr before
        ' concatenation. For the first block of Alta_OtrosBotones this produces tab 7, button 1,
        ' the text Autorizar Memo, its image path, 1, 1, 6 and 0.
        strDatos = "INSERT INTO PdvBas VALUES (" &
                     PreparaStr(intTab) & "," & PreparaStr(intBtn) & "," & PreparaStr(strTxt) & "," &
                     PreparaStr(strImg) & "," & PreparaStr(1) & "," & PreparaStr(1) & "," & PreparaStr(intTamLet) & "," &
                     PreparaStr(0) & ")"
        ' Actualiza_datos2 is called without arguments, so the statement reaches it only by way of
        ' strDatos. The next statement built here overwrites that field.
        Actualiza_datos2()

    End Sub

    ''' <summary>
    ''' Changes the image and text of an existing PdvBas row identified by intTab and intBtn, and
    ''' sets PdvBas_ExhTxt to 1, leaving the letter size and the other columns as they were. When no
    ''' row has that tab and button pair, the UPDATE matches nothing and adds no row, so a new
    ''' button still needs Alta_TabBas.
    ''' </summary>
    Private Sub Modificar_TabBas()

        strDatos = "UPDATE PdvBas SET " &
            "PdvBas_Img = " & PreparaStr(strImg) & " " &
            ",PdvBas_Txt = " & PreparaStr(strTxt) & " " &
            ",PdvBas_ExhTxt = " & PreparaStr(1) & " " &
        "WHERE PdvBas_Tab = " & PreparaStr(intTab) & " AND PdvBas_Btn = " & PreparaStr(intBtn)
        Actualiza_datos2()

    End Sub

    ''' <summary>
    ''' Sets the PdvTpo row whose PdvTpo_Cve is 6 to tab 1 and letter value 10. Unlike the other
    ''' routines, the SQL text is first built in strImp and only afterwards placed in strDatos.
    ''' </summary>
    Private Sub Actualizar_UberEats()

        strImp = "UPDATE PdvTpo SET PdvTpo_Tab = " & PreparaStr(1) & " ,PdvTpo_Let = " & PreparaStr(10) & " WHERE PdvTpo_Cve = " & PreparaStr(6)
        ' Assigning UpdateCommand dereferences dapImp, so it must be created before this
        ' runs or a NullReferenceException is thrown. The same text is then copied into strDatos
        ' and passed through Actualiza_datos2 like every other statement here.
        dapImp.UpdateCommand = New SqlCommand(strImp, cnnBDImp)
        strDatos = strImp
        Actualiza_datos2()

    End Sub

    ''' <summary>
    ''' Adds three PdvTpo rows with keys 7, 8 and 9. Each has the string "1" in the third position
    ''' and 10 in the last, in the same positional, no-column-list form as the PdvBas inserts.
    ''' Unlike the button images, these logo paths are fixed to drive C rather than derived from
    ''' CurDir.
    ''' </summary>
    Private Sub Alta_Tipos()

        strDatos = "INSERT INTO PdvTpo VALUES (" & PreparaStr(7) & "," & PreparaStr("Sin delantal") & "," & PreparaStr("1") & "," & PreparaStr("C:\SierraDocs\Pdv\Imagenes\Logo\SinDelantal.jpg") & "," & PreparaStr(10) & ")"
        ' Each insert is executed before strDatos is reassigned for the next one. Assigning all
        ' three before a single call would send only the last statement.
        Actualiza_datos2()

        strDatos = "INSERT INTO PdvTpo VALUES (" & PreparaStr(8) & "," & PreparaStr("Rappi") & "," & PreparaStr("1") & "," & PreparaStr("C:\SierraDocs\Pdv\Imagenes\Logo\Rappi.jpg") & "," & PreparaStr(10) & ")"
        Actualiza_datos2()

        ' Key 9 completes the run 7, 8, 9, which starts right after key 6, the key updated in the
        ' routine above.
        strDatos = "INSERT INTO PdvTpo VALUES (" & PreparaStr(9) & "," & PreparaStr("Didi food") & "," & PreparaStr("1") & "," & PreparaStr("C:\SierraDocs\Pdv\Imagenes\Logo\DidiFood.jpg") & "," & PreparaStr(10) & ")"
        Actualiza_datos2()

    End Sub


End Class
