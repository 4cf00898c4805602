' Declares the controls and form-level state of a Windows Forms dialog as one part of a partial
' class, so every other part of frmPdv_AltaEmpleados reads and writes these same fields. Most of
' the controls are CheckBoxes, alongside labels, text boxes, picture boxes, panels, a tab control
' with two pages and two kinds of toolbar: legacy ToolBarButtons and a ToolStrip. Below them sit
' SqlDataReaders, a Stream and many String, Integer, Boolean and Decimal fields. These fields keep
' their values between event handlers for as long as the form instance lives. The
' DesignerGenerated attribute marks the class for the Windows Forms designer.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports ControlTextBoxEntero.clase_TextBoxEntero
Imports ControlTextBoxString.clase_TextBoxString
Imports dllActualizaBDPdv.clase_BDPdv
Imports ZipForge

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AltaEmpleados
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method in this class subscribe with a Handles clause. Assigning a new
    ''' control to one of these fields detaches those handlers from the old instance and attaches
    ''' them to the new one. Friend makes each control reachable from any code in the same assembly,
    ''' not only from this form.
    ''' </summary>
    Friend WithEvents chkP16 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP14 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanCtaCer As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep49 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Text is a String and comes back empty rather than Nothing when the box is cleared. Any
    ''' numeric use needs a conversion that first checks for that empty value.
    ''' </summary>
    Friend WithEvents txtDup As System.Windows.Forms.TextBox
    Friend WithEvents PicDup As System.Windows.Forms.PictureBox
    Friend WithEvents chkDup As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep50 As System.Windows.Forms.CheckBox
    Friend WithEvents chkModFol As System.Windows.Forms.CheckBox
    Friend WithEvents chkCaj2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCaj1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolBarButton raises no Click event of its own. Clicks arrive through the owning ToolBar's
    ''' ButtonClick event, with the pressed button in e.Button, so handlers tell buttons apart by
    ''' comparing against these fields.
    ''' </summary>
    Friend WithEvents RepVtaAud As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Each ToolBarButton field holds a separate object, even where two buttons show similar
    ''' captions. A ButtonClick handler therefore has to compare e.Button against the field with Is,
    ''' because the captions alone can't tell the buttons apart.
    ''' </summary>
    Friend WithEvents VtaAud As System.Windows.Forms.ToolBarButton
    Friend WithEvents RVtaAud As System.Windows.Forms.ToolBarButton
    Friend WithEvents RepAudVta As System.Windows.Forms.ToolBarButton
    Friend WithEvents chk47Alert As System.Windows.Forms.CheckBox
    Friend WithEvents ImpEmp As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImportarEmp As System.Windows.Forms.ToolBarButton
    Friend WithEvents ReportesAud As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImportEmpleados As System.Windows.Forms.ToolBarButton
    Friend WithEvents RepAudEst As System.Windows.Forms.ToolBarButton
    Friend WithEvents RepAud As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkEsp As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' CInt or CDec on an empty or non-numeric Text throws InvalidCastException. For example,
    ''' CInt("") fails, while CInt("12") gives 12.
    ''' </summary>
    Friend WithEvents txtMaxCta As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RepAudAnv As System.Windows.Forms.ToolBarButton
    Friend WithEvents RepEst As System.Windows.Forms.ToolBarButton
    Friend WithEvents RepAudEstVta As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkTrab As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompVta As System.Windows.Forms.CheckBox
    Friend WithEvents chk49Alert As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep45 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepEje As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoValEfe As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhCat As System.Windows.Forms.CheckBox
    Friend WithEvents chkReEnv As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaEmp As System.Windows.Forms.CheckBox
    Friend WithEvents chkVtaTot As System.Windows.Forms.CheckBox
    Friend WithEvents chkSolCms As System.Windows.Forms.CheckBox
    Friend WithEvents chkConPun As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoImp As System.Windows.Forms.CheckBox
    Friend WithEvents chkGraVta As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A TabPage creates its child controls' handles only when it is first shown. Until then, a
    ''' control on the unselected page reports Visible as False even though its own Visible property
    ''' was set.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' This Panel's Controls collection lists only its direct children. A loop over it reaches
    ''' check boxes placed straight on the panel but not ones nested inside another container.
    ''' </summary>
    Friend WithEvents fraChkBox As System.Windows.Forms.Panel
    Friend WithEvents chkActZon As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutDscPlu As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutCorSku As System.Windows.Forms.CheckBox
    Friend WithEvents chkAbrCaj As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoTur As System.Windows.Forms.CheckBox
    Friend WithEvents chkEdoCta As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoCorPlu As System.Windows.Forms.CheckBox
    Friend WithEvents chkHorTra As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoExhPluAlCob As System.Windows.Forms.CheckBox
    Friend WithEvents chkCancPed As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrePerNot As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoSalGte As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutCobCta As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoEfeExa As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutCanPlu As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalEmp As System.Windows.Forms.CheckBox
    Friend WithEvents chkTarReqParEnt As System.Windows.Forms.CheckBox
    Friend WithEvents chkHueDigReq As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep02 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep03 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep04 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep05 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep06 As System.Windows.Forms.CheckBox
    Friend WithEvents chk06Sc As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudCob As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudTie As System.Windows.Forms.CheckBox
    Friend WithEvents chk17Alert As System.Windows.Forms.CheckBox
    Friend WithEvents chk16Alert As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep26 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep25 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep18 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep17 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep16 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep14 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep24 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep23 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep22 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep21 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep20 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep19 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep08 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRep07 As System.Windows.Forms.CheckBox
    Friend WithEvents lblPluX As System.Windows.Forms.Label
    Friend WithEvents lblPluY As System.Windows.Forms.Label
    Friend WithEvents lblPluZ As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Unlike the ToolBarButton fields above, each ToolStripButton raises its own Click event, so
    ''' its handlers bind per button rather than through one shared ButtonClick.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CalendarioToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents EstadisticaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HuellaToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImportarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblEmpx As System.Windows.Forms.Label
    Friend WithEvents lblEmpy As System.Windows.Forms.Label
    Friend WithEvents lblEmpz As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label

#Region "Declaraciones"
    'Conexion BD PDV

    'Variables Pdv
    ''' <summary>
    ''' A SqlConnection allows only one open data reader at a time unless Multiple Active Result
    ''' Sets is enabled. This reader has to be closed before its connection runs another command.
    ''' </summary>
    Dim darPdv As SqlDataReader
    ''' <summary>
    ''' strPdv, strSum, strEmp and strDatos are class fields, not locals. A value written by one
    ''' handler stays in place for the next call until something overwrites it.
    ''' </summary>
    Dim strPdv As String
    'Variable Sum
    Dim strSum As String
    'Variables Empleados
    Dim darEmp As SqlDataReader
    Dim strEmp As String

    ''' <summary>
    ''' Starts as Nothing. String instance methods such as Trim or Length throw
    ''' NullReferenceException on it until a value is assigned, while VB's = and Len treat Nothing
    ''' as an empty string.
    ''' </summary>
    Dim strDatos As String
    ''' <summary>
    ''' Declared As Object, so whatever is assigned here must be converted before numeric or string
    ''' use.
    ''' </summary>
    Dim Respuesta As Object

    ''' <summary>
    ''' Boolean fields start at False and are not reset between events. A flag set during one
    ''' operation stays True for the next operation unless a handler clears it explicitly.
    ''' </summary>
    Dim bolCamSeg As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExiste As Boolean

    ''' <summary>
    ''' Unlike the Integer list below, this line declares only two names, and both are String.
    ''' </summary>
    Dim strAut, strMsg As String
    ''' <summary>
    ''' All three names are String.
    ''' </summary>
    Dim strVecSeg, strVecEmp, strCveEmp As String
    ''' <summary>
    ''' Every name in this list is Integer, because the As clause covers all the names before it.
    ''' All of them start at 0.
    ''' </summary>
    Dim intI, intSum, intErr, intKont, intLinea, intMax, intNvo, intReg, intMaxCtaSeg As Integer

    'Vars Gen
    Dim bolAct As Boolean
    ''' <summary>
    ''' All nine names are String and start as Nothing.
    ''' </summary>
    Dim strPswSeg, strPsw, strNomLSeg, strNomCSeg, strAutSeg, strEmpX, strVecAut, strEmailSeg, strVecEmpPosSeg As String
    ''' <summary>
    ''' intAut, intJ, intCRI and intMaxCta are separate Integer fields that start at 0. Each has the
    ''' Int32 range, so converting a value above 2,147,483,647 with CInt throws OverflowException
    ''' instead of wrapping.
    ''' </summary>
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intCRI As Integer
    Dim intMaxCta As Integer
    'Vars Importacion
    Dim decMaxEfe, decMaxEfeSeg As Decimal
    'Declaraciones para importar el Archivo txt
    ''' <summary>
    ''' The stream holds a handle on the chosen file until it is closed or disposed.
    ''' </summary>
    Dim stmRuta As Stream
    ''' <summary>
    ''' All thirteen names are String and start as Nothing.
    ''' </summary>
    Dim strTxt, strLinea, strLinea2, strDesc, strArch, strLin1, strLin2, strLin3, strLin4, strFechaG, strNomL, strNomC, strPF As String
    ''' <summary>
    ''' Declared apart from the thirteen-name list above but also a String starting as Nothing. The
    ''' same rules for Nothing against empty apply when it is compared or trimmed.
    ''' </summary>
    Dim mVecEmpOri As String
#End Region

End Class
