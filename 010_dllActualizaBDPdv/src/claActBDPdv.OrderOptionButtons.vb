' Registers 24 buttons for tab 6, numbered 1 to 24, each with text size 6, a caption and a PNG
' image path under the current working directory's drive. Each entry sets the shared class fields
' intTamLet, intTab, intBtn, strTxt and strImg, then calls Alta_TabBas. Alta_TabBas takes no
' arguments, so its values can only come through those fields. That is why all five fields are
' assigned before each call, and why the call ends each line.
Partial Public Class claActBDPdv
    'Botones

    Private Sub Alta_MasOpcOrd()
        ' The three assignments repeat on every entry because the fields are shared state.
        ' intTamLet and intTab stay at 6 throughout, and only intBtn changes, rising by one per
        ' entry in the order shown.
        intTamLet = 6 : intTab = 6 : intBtn = 1
        ' Mid(CurDir(), 1, 2) keeps only the first two characters of the current working
        ' directory, so "D:\Apps\Pdv" gives "D:\SybeDex\Pdv\...". It depends on the working
        ' directory at call time, not on where the program is installed.
        strTxt = "Mostrar precio" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\MostrarPrecio.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 2
        ' strImg is rebuilt in full on every entry rather than from a stored prefix. Each path
        ' joins the two-character drive from CurDir, a fixed folder and the button's own file
        ' name.
        strTxt = "UPC" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Upc.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 3
        strTxt = "SKU" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Sku.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 4
        strTxt = "Asignar nombre a cuentas" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\AsignarNombreaCuentas.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 5
        strTxt = "Modificar notas" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ModificarNotas.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 6
        strTxt = "Modificar personas" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ModificarPersona.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 7
        strTxt = "Separar notas" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\SepararNotas.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 8
        strTxt = "Exhibir firma en nota" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ExhibirFirmaenNota.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 9
        ' Image file names are not derived from the captions. Here the caption is singular and the
        ' file name plural, and accented captions such as "Dólares" or "Crédito" use unaccented
        ' file names. A new entry therefore needs its file name written out to match the image on
        ' disk.
        strTxt = "Venta por teléfono" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\VentasPorTelefono.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 10
        strTxt = "Dólares" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Dolares.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 11
        strTxt = "Crédito" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Credito.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 12
        strTxt = "Cancelar cuenta" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\CancelarCuenta.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 13
        strTxt = "Memo" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Memo.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 14
        strTxt = "Modificar tipo" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ModificarTipo.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 15
        strTxt = "Imprimir consolidado" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ImprimirConsolidado.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 16
        strTxt = "Duplicado de nota" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\DuplicadoDeNota.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 17
        strTxt = "Báscula manual" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\BasculaManual.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 18
        strTxt = "Asignar promotor" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\AsignarPromotor.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 19
        strTxt = "Asignar repartidor" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\AsignarRepartidor.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 20
        strTxt = "Existencia UPC / SKU" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ExistenciaUpcSku.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 21
        strTxt = "Tabla de precios" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\TablaDePrecios.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 22
        ' The path must match the image file on disk exactly as written, even where its spelling
        ' differs from the caption.
        strTxt = "Inicializar Pin Pad" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\IncializarPinPad.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 23
        strTxt = "Imprimir nota 2 veces" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\ImprimirNota2veces.png" : Alta_TabBas()
        intTamLet = 6 : intTab = 6 : intBtn = 24
        ' This exit entry takes the last number, 24. To add a button before it and keep exit last,
        ' give the new entry a number and move this one up.
        strTxt = "Salir" : strImg = Mid(CurDir(), 1, 2) + "\SybeDex\Pdv\Botones\Base\BaseSistema\Salir.png" : Alta_TabBas()
    End Sub

End Class
