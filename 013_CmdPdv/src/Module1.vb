' Process-wide settings and shared state for the order-display screens, readable and writable from
' any form. These include the screen size and the scale ratios used for fonts and column widths,
' the timer intervals, the message-box inputs and result, and the local font-size file path.
Imports System.Data.SqlClient

Public Module Module1
    Public mResolucion As String
    Public mRes As Integer
    Public mImp As String
    Public modSvrSql As String
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768
    Public mServerPos As String
    Public modSvrPos As String
    Public modstrBDPdv As String
    Public modstrcnnBDPdv As String
    Public modPswSql As String
    Public mNomImp As String
    Public mGrd As DataGrid
    Public mVecImp As String
    Public mGrdView As DataGridView
    Public mAutPdv As String
    Public mMsg1 As String
    Public mMsg1Aut As String
    Public mintMin As Integer
    Public mintFmt As Integer
    Public mVecPdv As String
    Public mRec As String
    Public mintMsgAut As Integer
    Public mdavTpo As DataView
    Public mRespuesta As Integer
    Public mdavCdx As DataView = New DataView()
    Public mPantalla As Integer = 1
    Public mTimer2Interval As Integer = 5
    ''' <summary>
    ''' This is initialized from mTimer2Interval's starting value of 5 only because it is declared
    ''' after it; later changes are copied over by the form's save and load routines.
    ''' </summary>
    Public mTimer2IntervalTemp As Integer = mTimer2Interval
    Public mHomePageInterval As Integer = 30 'segs
    Public mHeightRatio As Decimal = 1
    Public mWidthRatio As Decimal = 1
    ''' <summary>
    ''' The path is built once, when the module is first touched, from the current drive
    ''' (Mid(CurDir(),1,2), e.g. "C:") and mImp as it stands then. Later changes to either leave it
    ''' unchanged.
    ''' </summary>
    Public mCfgFilePath As String = Microsoft.VisualBasic.Mid(CurDir(), 1, 2) & "\SybeDex\Pdv\" & "CmdPdv_" & mImp & "_FontSize.dat"
    Public lstCtas As List(Of Integer) = New List(Of Integer)
    Public logBtnDel As Boolean = False
    Public btnFontSize As Integer = 12
End Module
