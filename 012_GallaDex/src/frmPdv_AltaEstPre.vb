' Declares a Windows Forms form's controls and the class-level fields its event handlers share,
' and imports the SqlClient namespace for its database types. Each control is a Friend WithEvents
' field, so a procedure in the class can attach to its events with a Handles clause, and other
' code in the same assembly can reach it. The Dim fields below the controls are private and last
' as long as the form instance. A value one handler writes is still there when the next handler
' reads it, and nothing here resets these fields between operations.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPdv_AltaEstPre
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Labels lbl311 through lbl353 follow a three-digit pattern whose middle digit runs 1 to 5 and
    ''' whose last digit runs 1 to 3, giving fifteen labels. Labels lbl211 through lbl253 repeat the
    ''' same pattern with a leading 2.
    ''' </summary>
    Friend WithEvents lbl353 As System.Windows.Forms.Label
    Friend WithEvents lbl352 As System.Windows.Forms.Label
    Friend WithEvents lbl351 As System.Windows.Forms.Label
    Friend WithEvents lbl343 As System.Windows.Forms.Label
    Friend WithEvents lbl342 As System.Windows.Forms.Label
    Friend WithEvents lbl341 As System.Windows.Forms.Label
    Friend WithEvents lbl333 As System.Windows.Forms.Label
    Friend WithEvents lbl332 As System.Windows.Forms.Label
    Friend WithEvents lbl331 As System.Windows.Forms.Label
    Friend WithEvents lbl323 As System.Windows.Forms.Label
    Friend WithEvents lbl322 As System.Windows.Forms.Label
    Friend WithEvents lbl321 As System.Windows.Forms.Label
    Friend WithEvents lbl313 As System.Windows.Forms.Label
    Friend WithEvents lbl312 As System.Windows.Forms.Label
    Friend WithEvents lbl311 As System.Windows.Forms.Label
    ''' <summary>
    ''' Label55 to Label63 are nine consecutively numbered labels, and Label31 to Label39 below are
    ''' nine more.
    ''' </summary>
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl253 As System.Windows.Forms.Label
    Friend WithEvents lbl252 As System.Windows.Forms.Label
    Friend WithEvents lbl251 As System.Windows.Forms.Label
    Friend WithEvents lbl243 As System.Windows.Forms.Label
    Friend WithEvents lbl242 As System.Windows.Forms.Label
    Friend WithEvents lbl241 As System.Windows.Forms.Label
    Friend WithEvents lbl233 As System.Windows.Forms.Label
    Friend WithEvents lbl232 As System.Windows.Forms.Label
    Friend WithEvents lbl231 As System.Windows.Forms.Label
    Friend WithEvents lbl223 As System.Windows.Forms.Label
    Friend WithEvents lbl222 As System.Windows.Forms.Label
    Friend WithEvents lbl221 As System.Windows.Forms.Label
    Friend WithEvents lbl213 As System.Windows.Forms.Label
    Friend WithEvents lbl212 As System.Windows.Forms.Label
    Friend WithEvents lbl211 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbMinFin As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHorFin As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkDup As System.Windows.Forms.CheckBox
    Friend WithEvents PicDup As System.Windows.Forms.PictureBox
    Friend WithEvents txtDup As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The two separators raise no events of their own, so only the three ToolStripButton fields
    ''' give handlers Click events to bind to through WithEvents.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' A SqlDataReader holds its connection busy until it is closed. SqlClient allows only one open
    ''' reader per connection unless multiple active result sets are enabled, so darPdv, darPos and
    ''' darTab must be closed before another command runs on the same connection.
    ''' </summary>
    Dim darPdv As SqlClient.SqlDataReader
    ''' <summary>
    ''' Each of strPdv, strPos and strTab sits beside the reader with the same suffix. As String
    ''' fields they start as Nothing, not as an empty string, until code assigns them.
    ''' </summary>
    Dim strPdv As String
    Dim darPos As SqlClient.SqlDataReader
    Dim strPos As String
    Dim darTab As SqlClient.SqlDataReader
    Dim strTab As String
    Dim strDatos As String
    ''' <summary>
    ''' Respuesta is typed Object, so a value stored in it is boxed, and any member used on it is
    ''' resolved only at run time.
    ''' </summary>
    Dim Respuesta As Object
    ''' <summary>
    ''' These Boolean flags start False on each new form instance and keep whatever value a handler
    ''' last set.
    ''' </summary>
    Dim bolExistePos As Boolean
    Dim bolExisteTab As Boolean
    Dim bolExisteLoc As Boolean
    Dim bolCamSeg As Boolean
    ''' <summary>
    ''' intI through intE, like intJ at the end, are class-level Integers that start at 0. Every
    ''' method in the class sees the same field, so a method that uses one as a loop counter must
    ''' not call another method that uses the same one.
    ''' </summary>
    Dim intI As Integer
    Dim intK As Integer
    Dim intD As Integer
    Dim intN As Integer
    Dim intC As Integer
    Dim intE As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strTabX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strVecSeg As String
    Dim strVecPos As String
    Dim strNomCom As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intPanPre As Integer
    Dim intBascula As Integer
    Dim strCveTab As String
    Dim strNomTab As String
    Dim strLbl As String
    Dim strEstPre As String
    Dim strCve As String
    Dim strHr1 As String
    Dim strHr2 As String
    Dim strTabPre As String
    Dim strCvePos As String
    Dim strPosX As String
    Dim strDes2 As String
    Dim strTabIniSeg As String
    Dim strTabPagSeg As String
    Dim strLocSeg As String
    Dim strRutSeg As String
    Dim strNomComSeg As String
    Dim strNomPosSeg As String
    Dim strForNotSeg As String
    Dim strHora As String
    ''' <summary>
    ''' Fields ending in Seg sit beside fields with matching stems, such as strNomCom and
    ''' strNomComSeg, intPanPre and intPanPreSeg, and intBascula and intBasculaSeg, so the class
    ''' holds two copies of those values side by side.
    ''' </summary>
    Dim intPanPreSeg As Integer
    Dim intBasculaSeg As Integer
    ''' <summary>
    ''' intHor and intMin start at 0, as do intAut and intJ, until a handler assigns them.
    ''' </summary>
    Dim intHor As Integer
    Dim intMin As Integer
    Dim intAut As Integer
    Dim intJ As Integer
End Class
