Imports System.IO
Imports System.Globalization.CultureInfo
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.Common
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports ZXing
Imports System.Net.Mail
Imports ComponentAce.Compression
Imports ComponentAce.Compression.Libs.zlib
Imports ComponentAce.Compression.ZipForge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Cla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Soc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Subt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iva As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Caj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HorC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaCta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaEmp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Env As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipVta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaAbi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FolTxt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Porp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c91 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c92 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c93 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c94 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c95 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c96 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c97 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c98 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents c99 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VtaTot As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VtaNet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EfeNet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tip As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesTip As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Muj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fwd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumNot As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaEsEfe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaWeb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FecImp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TarCer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalCer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PagCer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TarPun As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalPun As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaMan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Assigning a new Image to a PictureBox does not dispose the previous one. Its GDI+ handle is
    ''' freed only when that Image is disposed.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

#Region " Variables "

    'Variables para las conexiones a la BD
    Dim cnnBDPdv As SqlClient.SqlConnection
    ''' <summary>
    ''' Class-level Dim fields are Private and start as Nothing, so each connection has to be
    ''' created before its first use. Close returns the underlying link to the ADO.NET pool. A
    ''' connection left open stays checked out for as long as the form holds it.
    ''' </summary>
    Dim cnnBD As SqlClient.SqlConnection
    Dim cnnBDTkn As SqlClient.SqlConnection
    Dim cnnBDMsg As SqlClient.SqlConnection
    Dim cnnBDCodBar As SqlClient.SqlConnection
    Dim cnnBDCli As SqlClient.SqlConnection
    Dim cnnBDTcr As SqlClient.SqlConnection
    Dim cnnBDTpo As SqlClient.SqlConnection
    Dim cnnBDTip As SqlClient.SqlConnection
    Dim cnnBDSalCer As SqlClient.SqlConnection
    Dim cnnBDPun As SqlClient.SqlConnection
    Dim cnnBDIva2 As SqlClient.SqlConnection
    Dim cnnBDNot As SqlClient.SqlConnection
    Dim cnnBDPos As SqlClient.SqlConnection
    Dim cnnBDCer As SqlClient.SqlConnection
    Dim cnnBDCta As SqlClient.SqlConnection
    Dim cnnBDCta2 As SqlClient.SqlConnection
    Dim cnnBDCdx2 As SqlClient.SqlConnection
    Dim cnnBDPag2 As SqlClient.SqlConnection
    Dim cnnBDPtr As SqlClient.SqlConnection
    Dim cnnBDCdx As SqlClient.SqlConnection
    Dim cnnBDPag As SqlClient.SqlConnection
    Dim cnnBDSum As SqlClient.SqlConnection
    Dim cnnBDProSug As SqlClient.SqlConnection
    Dim cnnBDPro As SqlClient.SqlConnection
    Dim cnnBDDsc As SqlClient.SqlConnection
    Dim cnnBDCla As SqlClient.SqlConnection
    Dim cnnBDEmp As SqlClient.SqlConnection
    Dim cnnBDCdxC As SqlClient.SqlConnection

    'Variables para la captura de costos promedio
    Dim cmdSum As SqlClient.SqlCommand
    ''' <summary>
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again when done, but leaves an
    ''' already open connection open.
    ''' </summary>
    Dim dapSum As SqlClient.SqlDataAdapter
    Dim strSum As String

    'Preguntamos si existe el SKU en la BD para determinar si se inserta o se actualiza en la tabla Dats
    Dim dapPdv As SqlClient.SqlDataAdapter
    Dim cmdPdv As SqlClient.SqlCommand
    ''' <summary>
    ''' A SqlConnection allows only one open SqlDataReader at a time unless MultipleActiveResultSets
    ''' is set in its connection string. Any other command on that connection fails until the reader
    ''' is closed, and this holds for every reader field in these groups.
    ''' </summary>
    Dim darPdv As SqlClient.SqlDataReader
    ''' <summary>
    ''' Fill adds rows to an existing table of the same name in the DataSet instead of replacing it.
    ''' If the table has no primary key and is not cleared first, a second load shows every row
    ''' twice.
    ''' </summary>
    Dim dasPdv As DataSet
    ''' <summary>
    ''' A DataView stays bound to the table it was built on. After datPdv is pointed at a new table,
    ''' the view still filters and sorts the old one.
    ''' </summary>
    Dim davPdv As DataView
    Dim datPdv As DataTable
    Dim strPdv As String

    'Para grabar los codigos de puntos 
    Dim dapSalPun As SqlClient.SqlDataAdapter
    Dim cmdSalPun As SqlClient.SqlCommand
    Dim darSalPun As SqlClient.SqlDataReader
    Dim dasSalPun As DataSet
    Dim davSalPun As DataView
    Dim datSalPun As DataTable
    Dim strSalPun As String

    'Para grabar la tabla de puntos
    Dim dapSalcer As SqlClient.SqlDataAdapter
    Dim cmdSalcer As SqlClient.SqlCommand
    Dim darSalcer As SqlClient.SqlDataReader
    Dim dasSalcer As DataSet
    Dim davSalcer As DataView
    Dim datSalcer As DataTable
    Dim strSalcer As String

    'Esta tabla de IVA es para ver si el articulo trae IVA incluido o hay que desglosarlo
    Dim dapIva As SqlClient.SqlDataAdapter
    Dim cmdIva As SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As DataSet
    Dim davIva As DataView
    Dim datIva As DataTable
    Dim strIva As String

    'Tabla de tarjetas de credito
    Dim dapTcr As SqlClient.SqlDataAdapter
    Dim cmdTcr As SqlClient.SqlCommand
    Dim darTcr As SqlClient.SqlDataReader
    Dim dasTcr As DataSet
    Dim davTcr As DataView
    Dim datTcr As DataTable
    Dim strTcr As String

    'Tabla Tipo de Ultimo Recibo o pago
    Dim dapTpo As SqlClient.SqlDataAdapter
    Dim cmdTpo As SqlClient.SqlCommand
    ''' <summary>
    ''' This group and the next have no DataReader or DataTable field, so their results are reached
    ''' only through the DataSet and the DataView.
    ''' </summary>
    Dim dasTpo As DataSet
    Dim davTpo As DataView
    Dim strTpo As String

    'Tabla de Tipo de Descuentos
    Dim dapTip As SqlClient.SqlDataAdapter
    Dim cmdTip As SqlClient.SqlCommand
    Dim dasTip As DataSet
    Dim davTip As DataView
    Dim strTip As String

    'Para la captura de pre y de iva
    Dim dapTab As SqlClient.SqlDataAdapter
    Dim cmdTab As SqlClient.SqlCommand
    Dim darTab As SqlClient.SqlDataReader
    Dim dasTab As DataSet
    Dim davTab As DataView
    Dim datTab As DataTable
    Dim strTab As String

    'Esta tabla de IVA es para ver si el articulo trae IVA incluido o hay que desglosarlo
    'Llamaremos a esta tabla de IVA2 para indicar que en la tabla de puntos se usa la logica de IVA    
    Dim dapIva2 As SqlClient.SqlDataAdapter
    Dim cmdIva2 As SqlClient.SqlCommand
    Dim darIva2 As SqlClient.SqlDataReader
    Dim dasIva2 As DataSet
    Dim davIva2 As DataView
    Dim datIva2 As DataTable
    Dim strIva2 As String

    'Para los datos del cliente
    Dim dapCli As SqlClient.SqlDataAdapter
    Dim cmdCli As SqlClient.SqlCommand
    Dim darCli As SqlClient.SqlDataReader
    Dim dasCli As DataSet
    Dim davCli As DataView
    Dim datCli As DataTable
    Dim strCli As String

    'Para la tabla de codigo de barras: la tabla CODBAR.DBF que se importó
    Dim dapCer As SqlClient.SqlDataAdapter
    Dim dasCer As DataSet
    Dim darCer As SqlClient.SqlDataReader
    Dim cmdCer As SqlClient.SqlCommand
    Dim strCer As String
    Dim davCer As DataView
    Dim datCer As DataTable

    'Para registrar el codigo de barras (en la tabla CodBar se registrarán los SKU's que se compraron)
    Dim dapCodBar As SqlClient.SqlDataAdapter
    Dim cmdCodBar As SqlClient.SqlCommand
    Dim darCodBar As SqlClient.SqlDataReader
    Dim dasCodBar As DataSet
    Dim davCodBar As DataView
    Dim datCodBar As DataTable
    Dim strCodBar As String

    'Para registrar los mensajes de los tickets
    Dim dapMsg As SqlClient.SqlDataAdapter
    Dim cmdMsg As SqlClient.SqlCommand
    Dim darMsg As SqlClient.SqlDataReader
    Dim dasMsg As DataSet
    Dim davMsg As DataView
    Dim datMsg As DataTable
    Dim strMsg As String

    'Para el token de las tabletas
    Dim dapTkn As SqlClient.SqlDataAdapter
    Dim cmdTkn As SqlClient.SqlCommand
    Dim darTkn As SqlClient.SqlDataReader
    Dim dasTkn As DataSet
    Dim davTkn As DataView
    Dim datTkn As DataTable
    Dim strTkn As String

    'Para las cuentas - tabla de pos
    Dim dapPos As SqlClient.SqlDataAdapter
    Dim cmdPos As SqlClient.SqlCommand
    Dim darPos As SqlClient.SqlDataReader
    Dim dasPos As DataSet
    Dim davPos As DataView
    Dim datPos As DataTable
    Dim strPos As String

    'Para (registrar alguna cortesía o modificación) la de la tabla de notas
    Dim dapNot As SqlClient.SqlDataAdapter
    Dim cmdNot As SqlClient.SqlCommand
    Dim darNot As SqlClient.SqlDataReader
    Dim dasNot As DataSet
    Dim davNot As DataView
    Dim datNot As DataTable
    Dim strNot As String

    'Para (registrar los pulsos, cerrar la tabla) la tabla PTR0X
    Dim dapPtr As SqlClient.SqlDataAdapter
    Dim cmdPtr As SqlClient.SqlCommand
    Dim darPtr As SqlClient.SqlDataReader
    Dim dasPtr As DataSet
    Dim davPtr As DataView
    Dim datPtr As DataTable
    Dim strPtr As String

    'Para (registrar las cuentas, cerrar la tabla) la tablita CTA0X
    Dim dapCta As SqlClient.SqlDataAdapter
    Dim cmdCta As SqlClient.SqlCommand
    Dim darCta As SqlClient.SqlDataReader
    Dim dasCta As DataSet
    Dim davCta As DataView
    Dim datCta As DataTable
    Dim strCta As String

    'Para (registrar las cuentas) CTAXXX_CAPHR
    Dim dapCta2 As SqlClient.SqlDataAdapter
    Dim cmdCta2 As SqlClient.SqlCommand
    Dim darCta2 As SqlClient.SqlDataReader
    Dim dasCta2 As DataSet
    Dim davCta2 As DataView
    Dim datCta2 As DataTable
    Dim strCta2 As String

    'Para (registrar cuando se inserte un nuevo código SKU) la tabla CDXOX
    Dim dapCdx As SqlClient.SqlDataAdapter
    Dim cmdCdx As SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim dasCdx As DataSet
    Dim davCdx As DataView
    Dim datCdx As DataTable
    Dim strCdx As String

    'Para leer cuando ya existe el SKU (y ver si se usa para insertar el precio o para hacerle update) la tabla CDX0X
    Dim dapCdx2 As SqlClient.SqlDataAdapter
    Dim cmdCdx2 As SqlClient.SqlCommand
    Dim darCdx2 As SqlClient.SqlDataReader
    Dim dasCdx2 As DataSet
    Dim davCdx2 As DataView
    Dim datCdx2 As DataTable
    Dim strCdx2 As String

    'Para leer cuando ya existe el SKU (y ver si se usa para insertar el precio o para hacerle update) la tabla CDX0X
    Dim dapCdxC As SqlClient.SqlDataAdapter
    Dim cmdCdxC As SqlClient.SqlCommand
    Dim darCdxC As SqlClient.SqlDataReader
    Dim dasCdxC As DataSet
    Dim davCdxC As DataView
    Dim datCdxC As DataTable
    Dim strCdxC As String

    'Para (registrar los pagos) la tabla PAGXX
    Dim dapPag As SqlClient.SqlDataAdapter
    Dim cmdPag As SqlClient.SqlCommand
    Dim darPag As SqlClient.SqlDataReader
    Dim dasPag As DataSet
    Dim davPag As DataView
    Dim datPag As DataTable
    Dim strPag As String

    'Para hacer update del último pago del cliente (tabla PAGCXXX)
    Dim dapPag2 As SqlClient.SqlDataAdapter
    Dim cmdPag2 As SqlClient.SqlCommand
    Dim darPag2 As SqlClient.SqlDataReader
    Dim dasPag2 As DataSet
    Dim davPag2 As DataView
    Dim datPag2 As DataTable
    Dim strPag2 As String

    'Para el código del producto del día X (Producto Sugerido)
    Dim dapProSug As SqlClient.SqlDataAdapter
    Dim cmdProSug As SqlClient.SqlCommand
    Dim darProSug As SqlClient.SqlDataReader
    Dim dasProSug As DataSet
    Dim davProSug As DataView
    Dim datProSug As DataTable
    Dim strProSug As String

    'Para registrar el acumulado de pulsos (puntos) obtenido (Y sumarle los puntos a este acumulado)
    Dim dapPro As SqlClient.SqlDataAdapter
    Dim cmdPro As SqlClient.SqlCommand
    Dim darPro As SqlClient.SqlDataReader
    Dim dasPro As DataSet
    Dim davPro As DataView
    Dim datPro As DataTable
    Dim strPro As String

    'Para el registro de descuentos (distribuir descuentos)
    Dim dapDsc As SqlClient.SqlDataAdapter
    Dim cmdDsc As SqlClient.SqlCommand
    Dim darDsc As SqlClient.SqlDataReader
    Dim dasDsc As DataSet
    Dim davDsc As DataView
    Dim datDsc As DataTable
    Dim strDsc As String

    'Para el registro de las clasificaciones (de ventas, de visitas, etc)
    Dim dapCla As SqlClient.SqlDataAdapter
    Dim cmdCla As SqlClient.SqlCommand
    Dim darCla As SqlClient.SqlDataReader
    Dim dasCla As DataSet
    Dim davCla As DataView
    Dim datCla As DataTable
    Dim strCla As String

    'Para la tabla de empleados
    Dim dapEmp As SqlClient.SqlDataAdapter
    Dim cmdEmp As SqlClient.SqlCommand
    Dim darEmp As SqlClient.SqlDataReader
    Dim dasEmp As DataSet
    Dim davEmp As DataView
    Dim datEmp As DataTable
    Dim strEmp As String

    'Para la tabla de DATOS
    Dim strDatos As String
    Dim cmdDatos As SqlClient.SqlCommand

    'Para saber si se va a imprimir en dos pdf's: la nota de pedido y/o la nota de credito
    Dim strPdf1, strPdf2 As String

    'Variable para saber si se imprime la marca de agua
    Dim strMarcaAgua As String

    'Para determinar cual reporte se va a imprimir: Reporte de cuenta o Reporte de pulsos
    Dim strRepPos As String

    'Variable para saber si se imprime en el formato o a papel abierto
    Dim strPF As String

    'Este se usa para las bases de datos
    Dim strNumEmp As String

    'Este se usa para los datos de la tabla de empresas: strVecEmp(0)=Empresa
    Dim strVecEmp As String

    'Este se usa para los datos de la tabla de reportes: strVecRep(0)=Reporte
    Dim strVecRep As String

    'Para cuando se va a enviar el archivo por correo electrónico
    Dim strEmail1 As String

    'Variables de trabajo
    Dim decTem, decSub, decIva, decPro, decTot, decDsc, decPagos, decCambio, decPagado As Decimal
    ''' <summary>
    ''' Integer arithmetic in VB is overflow-checked by default, so a value past 2,147,483,647
    ''' throws OverflowException instead of wrapping. The Decimal totals above start at 0 and, being
    ''' fields, keep their last values between events. A sum for another account has to start again
    ''' from zero.
    ''' </summary>
    Dim intTem, intJ As Integer

    'Para saber donde se va a instalar el sistema
    Dim strDirZalvirio As String

    'Para saber si se imprime la nota de credito (y los puntos (pulsos))
    Dim intPs1, intPs2, intPs3, intPs4, intPs5 As Integer

    'Indices de trabajo
    Dim intI, intS, intPSup, intK, intPtr As Integer
    Dim intPtrNvo, intPtrPag, intSsl As Integer

    'Totales (diferentes), subtotal con iva incluido y sin Iva, total sin IVA, proveedores y diferencia para los redondeos 
    Dim decSubTot, decProSug, decTotDeb, decTotDscCalc, decTotClasif, decPor As Decimal

    'Texto (descripción), total, plu, porcentaje y el folio de trabajo como texto
    Dim strDes, strTot, strPluX, strPor, strFolTxt, strFechaG, strPluPagAnt, strNomC As String

    'Para poder grabar las notas de pedido contra entrega (Codigo Sup),
    'las notas de credito (Codigo Ts), las clasificaciones infografia, vendedor especial(SE),
    'las dietas (Cd), los puntos de promociones (PM), etc
    Dim decTotCla(8), decTotSup(8) As Decimal     ' Sized as the till's twin sizes them (slots 1 to 8); unsized, the note's class totals failed

    'Para la confirmación
    Dim Respuesta As Object

    'Para registrar la hora en que se inserta una partida en la tabla (y que no haya partidas duplicadas)
    Dim decX As Decimal
    'Esta se usa para registrar la secuencia de alguna tabla
    Dim strX As String

    ''' <summary>
    ''' Declared As String despite the int prefix, so it holds text and numeric use needs a
    ''' conversion.
    ''' </summary>
    Dim intX As String

    'Variables para controlar el folio
    Dim intFolio, intPer As Integer

    'Para el contador de notas
    Dim intNot As Integer

    'Variable de la localidad
    Dim strLoc As String

    'Variables para la hora, para la abreviatura del producto, para la caja
    Dim strHor, strAbr, strCaj As String

    'Para el PLU del lado derecho (grande) y los no. de inventario(plu 1 y no. 1, plu 2 y no. 2)
    Dim strPlu1, strNo1, strPlu2, strNo2 As String

    'Para descargar las cuentas (la opcion descargar cuenta)
    Dim strNumCta As String

    'Para el path del archivo
    Dim strPath1 As String

    'Empresa (tienda) que se está leyendo de la tabla DESCTS (esta se usa para determinar la tienda) y la empresa de la que se está imprimiendo la nota
    Dim strEmpX As String

    'Variable para determinar el importe máximo de registro de descuento
    Dim decImp As Decimal

    'Variable para tomar la fecha seleccionada en el calendario
    Dim datFec As Date

    'Barreduras
    Dim dr1, dr3 As DataRow

    'Variables para saber si se va a poner la imagen del código
    Dim bolInter, bolSsl, bolEmail As Boolean

    ''' <summary>
    ''' Boolean fields start False and keep their last value across calls, like every field here.
    ''' </summary>
    Dim bolExiste As Boolean

    'Variable temporal para reportes y talonarios de recibos y notas
    Dim datTabla As DataTable

    'Para calcular el total de promoción para la distribución de descuento (independientemente de la de sodexo)
    Dim decTotTot As Decimal

    'Vamos a tener otra variable de pulsos tickets 929 cuando identifiquemos el monto mínimo para acumular pulsitos y la entr. a corte 929
    Dim decPro929 As Decimal

    'Variable del pagoCer del ticket 999
    Dim decPagCer As Decimal

    'Clase de CLAIMPORTES.VB para convertir de importes a texto
    Dim claImpTxt As claseImporteAtexto

    'Variable de la Clase dllActualizaBDPdv para actualizar las BD del pdv
    Dim ActualizaBDPdv As dllActualizaBDPdv.claActBDPdv

    'Indices para el calendario de los costos promedio
    Dim intPtrX, intM, intMin, intRes, intMac, intTabEp, intTabPre, intPos As Integer
    Dim intEmp, intN, intDig, intSum As Integer
    Dim intSup, intC, intMax As Integer
    'Variable para saber si la cta es o no es de cliente
    'Variable para saber si ya hay macs disponibles en el cmb de Macs
    Dim bolCmbMac, bolCta, bolNvoCdx, bolTabpre As Boolean
    Dim bolMacPaq, bolNvoReg As Boolean
    Dim bolTodCat As Boolean
    Dim bolExistePun As Boolean
    'Para saber si la estacion imprime coupon de certificacion
    Dim bolStaCert As Boolean
    'Variable para Bono, diferencia de mac y Extras o Ivas cuando se remueve una partida o se captura al iniciar partida
    Dim decBono, decDifMac, decExtX, decIvaX, decPre1, decPre2, decPre3, decPre4, decPre5 As Decimal
    Dim decPre6, decPre7, decPre8, decPre9, decPag As Decimal
    Dim decUniX As Decimal
    ''' <summary>
    ''' Math.Round on a Decimal rounds midpoints to even by default, so 2.345 becomes 2.34 and 2.355
    ''' becomes 2.36. With MidpointRounding.AwayFromZero they become 2.35 and 2.36. Decimal keeps
    ''' cents exact in base 10, so 0.10 + 0.20 equals 0.30 with no binary remainder.
    ''' </summary>
    Dim decTotIva As Decimal
    'Variable para guardar el porcentaje (en vez del descuento) en la tabla de acuDSC (en estructura tabla destino)
    Dim decPorTab, decCanX, decTotCta, decTotPag, decIva62, decSub62, decDlsX, decTca, decExtS As Decimal
    Dim decPorDsc As Decimal

    'Variables que se usan para registrar el importe que se va a descontar del saldo de certificaciones y de puntos
    Dim strCan, strCveSku As String
    'Guardar la gerencia de la cancelación
    Dim strGteCX As String
    ''' <summary>
    ''' String fields that were never assigned are Nothing. The &amp; operator treats Nothing as ""
    ''' and the = operator counts Nothing equal to "", but calling a method on it, such as Trim,
    ''' throws NullReferenceException.
    ''' </summary>
    Dim strHorCX As String
    'Guardar la hora
    Dim strHorX As String
    Dim strLocX As String
    'Variable para el strEmpresa
    Dim strMeaX, strMeoX As String
    Dim strMotCancX As String
    'Para almacenar la nota para la cortesía, para la modificación, etc.
    Dim strNotX As String
    'Variable para el numero de no venta
    Dim strNumVen As String
    'Variable para reoX
    Dim strReoX As String
    'Variable para el plu sugerido
    Dim strPluS As String
    'Para los diferentes status de envíos
    Dim strStaEnvX As String
    'Variable para tabla de imp sku y sus diferentes variantes
    Dim strTabIva, strVodImp As String
    Dim strExtX, strUniX As String
    'Variable de vector para saber si se va a grabar el sku o no en la tabla ASKU05 (pqr)
    Dim strVecSku As String
    'Variables para la categoría del cliente
    Dim strCatCli As String
    'Tabla de preocio
    Dim strtabX As String
    'Variable cancelacion
    Dim strCanX, strCveSkuOri As String
    'Variale del importe (de extras)
    Dim strImp2, strImpX, strModX, strNomCX, strNomLX, strPosX, strVodX As String
    'Variable de la fila del rep. tipos en la posición 1 para saber si se podrán hacer cortesías o no
    Dim strFil As String
    'Variable de Dls para saber si la tabla es en dolares o no
    Dim strDls As String
    'Variable de vector para PLUs
    Dim strVecPlu As String
    'Variable del sorting de acumulador de pulsitos
    Dim bolStaAcuPun() As Boolean
    'Para generar el código de barras
    Dim fs As System.IO.FileStream
    ''' <summary>
    ''' Closing a BinaryReader also closes the stream it wraps. If imgCodBar comes from
    ''' Image.FromStream over fs, that stream must stay open for as long as the image is drawn or
    ''' saved.
    ''' </summary>
    Dim br As System.IO.BinaryReader
    ''' <summary>
    ''' Image holds a GDI+ handle. Replacing imgCodBar without disposing the previous image keeps
    ''' that handle alive until finalization.
    ''' </summary>
    Dim imgCodBar As System.Drawing.Image
    'Variable para regresar el folio en texto
    Dim strFoln As String
    'Variables para el folio, para la fecha, para la abreviatura del cajero, para la clave del cajero
    Dim strFecn, strCven As String
    'Variable para sumar los precios o productos relacionados (antes se elimina ese codigo: "-0000")
    Dim strSuma As String
    'Para poner en 30 columnas el texto del cupon de promoción
    Dim strLinea1, strLinea2, strNomTp, strPreTp As String
    'Para reposicion de la fila 1 descrpción de artículo (porque puede traer promoción) y fila 2 datos del código SKU
    Dim strNomComPos As String
    'Para el plus del acumulador de promociones
    Dim strPlusS As String
    'Para imprimir la leyenda de que sin iva también hay descuento
    Dim strImpY As String
    'Variables para la ciudad, para la colonia, para el codigo postal del cliente
    Dim strCiuCli, strColCli, strCpCli As String
    'Variables para los datos del cliente
    Dim strDomCli, strLin1Cli, strLin2Cli, strLin3Cli, strLin4Cli, strNomCli As String
    'Para la clave el cliente y para la descripción (nombre) del cliente (del CLIENTES.DBF)
    Dim strDesCli As String
    'Variable para saber si se seleccción alguna partida del grid y poder cancelar esta partida
    Dim intSel As Integer
    'Para tomar en cuenta todas las partidas (y no mandar mensaje cuando quiera borrar todos los movimientos)
    Dim bolTodo As Boolean
    'Para los errores generales
    Dim bolError As Boolean

    'Para graban la ruta donde están las bases de datos (generalmente) c:\ZalvirioAdmBDPdv
    Dim modstrcnnBDPdvOri As String

    'Para el path dond vive la cuenta standard de ventas y las de cancelaciones o residuos
    Dim strPathVentaStd As String
    Dim strPathVentaRes As String
    'Para tomar la fecha y ver si ya se sacó el backup del día
    Dim strFechaBk As String
    'Para el nombre del backup del día (bd2003-04-24.bak)
    Dim strBKaaaammdd As String
    'Para comprimir archivos con zip
    Dim strZip As String
    'Para el path del archivo de transferencia del Pdv (csImpVentaPdv.dll) - archivo comprimido
    Dim strPathTrfPdv As String
    'Para ver si existe el archivo, obtiene la fuente y hay que moverlo a la carpeta de destino
    Dim strFuente As String
    ''' <summary>
    ''' If the move uses File.Move, .NET Framework 4.5 has no overwrite option and throws
    ''' IOException when the destination file already exists.
    ''' </summary>
    Dim strDestino As String
    'Para saber las carpetas  de los años
    Dim StrAno As String

    'Para conectar a la BD y desconectar a la BD (y ver el tiempo que toma cada import
    Dim strConecBd As String
    Dim strDesconecBD As String
    'Para almacenar las conexiones
    Dim strCnnBD As String
    Dim strCnnBDm As String

    'Para seleccionar del calendario la fecha del recibo que se quiere consultar
    Dim datFecSel As Date
    ''' <summary>
    ''' Not declared WithEvents, so no Handles clause can bind to ZipForge1's events. Handlers have
    ''' to be attached with AddHandler.
    ''' </summary>
    Dim ZipForge1 As ComponentAce.Compression.ZipForge.ZipForge
#End Region

End Class
