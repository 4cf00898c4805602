' Sets up the button boards numbered 0 to 5 one button at a time: each block assigns a board
' number, a position, a caption, an image path and, in the Alta_ routines, a text size, then calls
' Modificar_TabBas or Alta_TabBas with no arguments. Modificar_TablerosBase covers boards 0, 1 and
' 2, while Alta_TecladoNumerico, Alta_TipoVenta and Alta_MasOpcCta cover boards 3, 4 and 5. Every
' value reaches the called routine through class fields, not parameters, so each block must assign
' its fields before the call. Any field a block leaves alone keeps the value of the block before
' it. Each image path is built from the drive of the current working directory at the moment its
' block runs.
Partial Public Class claActBDPdv
    ''' <summary>
    ''' Rewrites the existing buttons on boards 0, 1 and 2, which have 5, 17 and 25 positions.
    ''' intTamLet is never assigned in this routine, so it keeps whatever value an earlier Alta_
    ''' routine left in the field.
    ''' </summary>
    Private Sub Modificar_TablerosBase()

        ' Board 0 has five positions, 1 to 5. Every block assigns intTab again even when it has
        ' not changed, so a block can be copied, moved or deleted without taking its board number
        ' from a neighbour.
        intTab = 0
        intBtn = 1
        strTxt = "Salir"
        ' Mid(CurDir(), 1, 2) keeps only the first two characters of the working directory. For
        ' example, "D:\Pos\Bin" becomes "D:\ZentrixDocs\Pdv\...", so images are looked up on
        ' whichever drive the process runs from. A UNC working directory yields "\\" instead of a
        ' drive letter.
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        ' The call takes no arguments, so the values for this button are the fields assigned just
        ' above. All four must be set before it; a missing strImg line would pair this caption
        ' with the previous button's image.
        Modificar_TabBas()
        intTab = 0
        intBtn = 2
        strTxt = "Arqueo de Cajeros"
        ' CurDir() is read again for every button rather than once per routine. If the working
        ' directory changes partway through a run, buttons written in the same pass can point to
        ' different drives.
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ArqueodeCajero.png"
        Modificar_TabBas()
        intTab = 0
        intBtn = 3
        strTxt = "Información Sistemas Zentrix"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\InformacionSistemasZentrix.png"
        Modificar_TabBas()
        intTab = 0
        intBtn = 4
        strTxt = "Cerrar Aplicación"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\CerrarAplicacion.png"
        Modificar_TabBas()
        intTab = 0
        intBtn = 5
        strTxt = "Minimizar"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Minimizar.png"
        Modificar_TabBas()

        ' Board 1 positions run from 1 to 17 with no gaps. If two blocks reuse a number, both
        ' write the same board and position.
        intTab = 1
        intBtn = 1
        strTxt = "Fin de Turno"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\FindeTurno.png"
        ' Fin de Turno opens board 1 at position 1. The board 0 buttons above do not shift its
        ' numbering, because each board counts its positions independently.
        Modificar_TabBas()
        intTab = 1
        intBtn = 2
        strTxt = "Reportes"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Reportes.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 3
        strTxt = "Cuentas Abiertas"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\CuentasAbiertas.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 4
        strTxt = "Cuenta Automática"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\CuentaAutomatica.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 5
        strTxt = "Ventas por Teléfono"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\VentasporTelefono.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 6
        strTxt = "Administrador de Mesas"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\AdministradordeMesas.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 7
        strTxt = "E/S de Efectivo"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ESdeEfectivo.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 8
        strTxt = "Más Opciones"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\MasOpciones.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 9
        strTxt = "Ocultar Teclado"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\OcultarTeclado.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 10
        strTxt = "Transferir Mesas"
        ' The image name is written out literally for each button and is never built from strTxt.
        ' Changing a caption therefore leaves its image path as it is, and the reverse also holds.
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Transferircuentas.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 11
        strTxt = "Crédito"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Credito.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 12
        strTxt = "Plu Agotado"
        ' PluAgotado2.png is one of several image names with a numeric suffix (others are
        ' ExhibirTeclado3.png and MasOpciones2.png). The suffix is part of the literal file name
        ' and is not computed from anything.
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\PluAgotado2.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 13
        strTxt = "Ingresar Inventario"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\IngresarInventario.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 14
        strTxt = "Duplicado de Nota"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\DuplicadodeNota.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 15
        strTxt = "Liberar Concurrencia"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\LiberarConcurrencia.png"
        Modificar_TabBas()
        ' "Salir" appears on boards 0, 1, 2 and 5 with the same Salir.png. Captions repeat across
        ' boards, so only the board and position pair tells two buttons apart.
        intTab = 1
        intBtn = 16
        strTxt = "Salir"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        Modificar_TabBas()
        intTab = 1
        intBtn = 17
        strTxt = "Exhibir Teclado"
        ' Exhibir Teclado at 17 is the last position on board 1, so board 1 ends with 17 buttons.
        ' A button added after it would take 18.
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ExhibirTeclado3.png"
        Modificar_TabBas()
        ' Board 2 starts here, and positions start again at 1 for each board.
        intTab = 2
        intBtn = 1
        strTxt = "Enviar"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Enviar.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 2
        ' Positions 2 and 3 have no caption, so only their left and right arrow images tell these
        ' two buttons apart.
        strTxt = ""
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\FlechaIzquierda.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 3
        strTxt = ""
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\FlechaDerecha.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 4
        strTxt = "Reordenar"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Reordenar.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 5
        strTxt = "Imprimir"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Imprimir.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 6
        strTxt = "Más Opciones"
        ' Both board 1 and board 2 have a "Más Opciones" button, but this one uses
        ' MasOpciones2.png and board 1 uses MasOpciones.png. Two buttons with the same caption can
        ' still have different images.
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\MasOpciones2.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 7
        strTxt = "Ocultar Tablero"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\OcultarTablero.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 8
        strTxt = "Tablero Inicial"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\TableroInicial.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 9
        strTxt = "Borrar Cantidad"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\BorrarCantidad.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 10
        strTxt = "Total"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Total.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 11
        strTxt = "Efectivo"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Efectivo.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 12
        strTxt = "Asignar Repartidor"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\AsignarRepartidor.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 13
        strTxt = "Asignar Nombre a Cuentas"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\AsignarNombreaCuentas.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 14
        strTxt = "Salir"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        ' On board 2 Salir sits at position 14, just before the digit block that starts at 15.
        ' Inserting a button here would push every digit off the digit + 15 pattern.
        Modificar_TabBas()
        ' On board 2 the digits sit at positions 15 to 24, at position digit + 15, so "7" is at
        ' 22.
        intTab = 2
        intBtn = 15
        strTxt = "0"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\0.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 16
        strTxt = "1"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\1.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 17
        strTxt = "2"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\2.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 18
        strTxt = "3"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\3.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 19
        strTxt = "4"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\4.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 20
        strTxt = "5"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\5.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 21
        strTxt = "6"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\6.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 22
        strTxt = "7"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\7.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 23
        strTxt = "8"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\8.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 24
        strTxt = "9"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\9.png"
        Modificar_TabBas()
        intTab = 2
        intBtn = 25
        strTxt = "Exhibir Tablero"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ExhibirTablero.png"
        ' Exhibir Tablero at 25 comes after the digits and is the last of board 2's 25 positions.
        ' Adding a key to the digit block would mean renumbering this button as well.
        Modificar_TabBas()

    End Sub

    ''' <summary>
    ''' Adds board 3, a 14-key numeric keypad. Each digit sits at position digit + 1, so "0" is
    ''' position 1 and "9" is position 10. "00", Corregir, Enter and "." take positions 11 to 14.
    ''' Its images use the "n" suffix, such as 0n.png, not the 0.png of board 2.
    ''' </summary>
    Private Sub Alta_TecladoNumerico()
        ' This single assignment of 22 covers the ten digits and "00" at positions 1 to 11,
        ' because none of those blocks sets intTamLet again.
        intTamLet = 22
        intTab = 3
        intBtn = 1
        strTxt = "0"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\0n.png"
        ' Unlike the blocks for boards 0 to 2, the keypad blocks call Alta_TabBas, and each one
        ' runs with intTamLet set by this routine rather than left over from an earlier one.
        Alta_TabBas()
        intTab = 3
        intBtn = 2
        strTxt = "1"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\1n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 3
        strTxt = "2"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\2n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 4
        strTxt = "3"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\3n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 5
        strTxt = "4"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\4n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 6
        strTxt = "5"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\5n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 7
        strTxt = "6"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\6n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 8
        strTxt = "7"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\7n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 9
        strTxt = "8"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\8n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 10
        strTxt = "9"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\9n.png"
        Alta_TabBas()
        intTab = 3
        intBtn = 11
        strTxt = "00"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\00n.png"
        ' "00" takes position 11, straight after "9" at position 10. The digit + 1 pattern
        ' therefore covers only the single digits.
        Alta_TabBas()
        ' Corregir uses size 5 and Enter uses 18, while every other keypad key uses 22. Each
        ' change stays in effect until the next assignment.
        intTamLet = 5
        intTab = 3
        intBtn = 12
        strTxt = "Corregir"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Corregir.png"
        Alta_TabBas()
        intTamLet = 18
        intTab = 3
        intBtn = 13
        strTxt = "Enter"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Entern.png"
        Alta_TabBas()
        ' The "." key must set 22 again because intTamLet persists between calls. Without this
        ' line it would take Enter's size of 18.
        intTamLet = 22
        intTab = 3
        intBtn = 14
        strTxt = "."
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Punton.png"
        ' When this routine returns, intTamLet is left at 22. A later routine that does not assign
        ' it starts from that value.
        Alta_TabBas()
    End Sub

    ''' <summary>
    ''' Adds board 4, the sale-type choices, where all nine buttons use size 4. The size is set
    ''' again in every block, so any block can be moved or removed without changing the size its
    ''' neighbours get.
    ''' </summary>
    Private Sub Alta_TipoVenta()
        ' Board 4 starts at position 1. The in-store sale types take positions 1 to 5, and the
        ' logo buttons take 6 to 9.
        intTamLet = 4
        intTab = 4
        intBtn = 1
        strTxt = "Comedor"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Comedor.png"
        Alta_TabBas()
        intTamLet = 4
        intTab = 4
        intBtn = 2
        strTxt = "Para llevar"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ParaLLevar.png"
        Alta_TabBas()
        intTamLet = 4
        intTab = 4
        intBtn = 3
        strTxt = "A domicilio"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Adomicilio.png"
        Alta_TabBas()
        intTamLet = 4
        intTab = 4
        intBtn = 4
        strTxt = "Mostrador"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Mostrador.png"
        Alta_TabBas()
        intTamLet = 4
        intTab = 4
        intBtn = 5
        strTxt = "En Auto"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\EnAuto.png"
        Alta_TabBas()
        intTamLet = 4
        intTab = 4
        intBtn = 6
        ' Delivery-platform buttons take .jpg logos from Imagenes\Logo, not .png files from
        ' Botones\Base\BaseSistema.
        strTxt = "Uber Eats"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Imagenes\Logo\UberEats.jpg"
        ' All four buttons at positions 6 to 9 take their images from Imagenes\Logo. Moving one of
        ' them to a lower position would not change its folder, because each path is written out
        ' in full.
        Alta_TabBas()
        intTamLet = 4
        intTab = 4
        intBtn = 7
        strTxt = "Sin Delantal"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Imagenes\Logo\SinDelantal.jpg"
        Alta_TabBas()
        intTamLet = 4
        intTab = 4
        intBtn = 8
        strTxt = "Rappi"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Imagenes\Logo\Rappi.jpg"
        Alta_TabBas()
        intTamLet = 4
        intTab = 4
        intBtn = 9
        strTxt = "Didi Food"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Imagenes\Logo\DidiFood.jpg"
        ' intTamLet is left at 4 when this routine returns, so the size carried into whatever runs
        ' next is 4, not the keypad's 22.
        Alta_TabBas()
    End Sub
    ''' <summary>
    ''' Adds board 5, the extra account options: 12 buttons, all at size 5, ending with Salir at
    ''' position 12.
    ''' </summary>
    Private Sub Alta_MasOpcCta()
        ' Board 5 is the last board set up in this part of the class. All twelve blocks assign
        ' size 5, so no button here depends on the size left by Alta_TipoVenta.
        intTamLet = 5
        intTab = 5
        intBtn = 1
        strTxt = "Facturar"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Facturar.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 2
        strTxt = "Consultar recetas"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ConsultarRecetas.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 3
        strTxt = "Re-direccionar impresor"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\RedireccionarImpresor.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 4
        strTxt = "Alta de huellas"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\AltadeHuellas.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 5
        strTxt = "Salida a empleados"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\SalidaaEmpleados.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 6
        strTxt = "Abrir caja"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\AbrirCaja.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 7
        strTxt = "Reservar mesas"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ReservarMesa.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 8
        strTxt = "Consultar reservaciones"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ConsultarReservaciones.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 9
        strTxt = "Alta de reservaciones"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\AltaDeReservaciones.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 10
        strTxt = "Actualizar imagenes"
        ' This caption and its image name differ, and nothing links the two, so each one has to be
        ' edited on its own.
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\ActivarCuenta.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 11
        strTxt = "Cancelar comandas"
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\CancelarComandas.png"
        Alta_TabBas()
        intTamLet = 5
        intTab = 5
        intBtn = 12
        strTxt = "Salir"
        ' Salir takes a different position on each board: 1 on board 0, 16 on board 1, 14 on board
        ' 2 and 12 here. Code that looks for it must use the number for the board it is on.
        strImg = Mid(CurDir(), 1, 2) + "\ZentrixDocs\Pdv\Botones\Base\BaseSistema\Salir.png"
        ' intTamLet stays at 5 after this call. If Modificar_TablerosBase runs next, it starts
        ' from 5, since it never assigns the size itself.
        Alta_TabBas()
    End Sub
End Class
