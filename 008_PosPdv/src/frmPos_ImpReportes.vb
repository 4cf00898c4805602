' Hosts a Crystal Reports viewer that shows one report picked by modRep, with one report document
' field per report number. On Load the form builds header text values from module-level settings:
' the account name, the terminal description, the customer or phone label, a dollar label and an
' exchange-rate label. Several of these are blanked by single-character flags in mVecPdv and
' mVecPos. Load then calls ExhibeReporte and optionally rescales the form. On close, the Closed
' handler releases only the report document whose number matches modRep, so modRep must not change
' while the form is open.
Imports CrystalDecisions.CrystalReports.Engine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPos_ImpReportes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three generic ReportDocument fields serve modes 1 to 3; the typed fields below are
    ''' numbered to match the modRep cases in the Closed handler. All of them are created when the
    ''' form is constructed.
    ''' </summary>
    Dim cyrReporte1 As New ReportDocument
    Dim cyrReporte2 As New ReportDocument
    Dim cyrReporte3 As New ReportDocument
    Dim cyrReporte7 As New cyrCtaAbi
    Dim cyrReporte11 As New cyrVtaPlu
    Dim cyrReporte13 As New cyrAudPro
    Dim cyrReporte17 As New cyrAudImp
    Dim cyrReporte18 As New cyrEstVta
    Dim cyrReporte19 As New cyrTrfCta
    Dim cyrReporte20 As New cyrTrfPlu
    Dim cyrReporte22 As New cyrMotCan
    Dim cyrReporte23 As New cyrRotMes
    Dim cyrReporte24 As New cyrNotSep
    Dim cyrReporte25 As New cyrPluSep
    Dim cyrReporte26 As New cyrCmsPlu
    Dim cyrReporte27 As New cyrCms
    Dim cyrReporte28 As New cyrBonPlu
    Dim cyrReporte29 As New cyrBon
    Dim cyrReporte31 As New cyrArqCaj
    Dim cyrReporte32 As New cyrAudBas
    Dim cyrReporte33 As New cyrProCta
    Dim cyrReporte40 As New cyrVtaDia2
    Dim cyrReporte44 As New cyrCor
    Dim cyrReporte45 As New cyrRed
    Dim cyrReporte47 As New cyrCtaAbi2
    Dim cyrReporte48 As New cyrCobCaj
    Dim cyrReporte49 As New cyrAudCtaCer
    Dim cyrReporte50 As New cyrAudFolMod
    Dim cyrReporte51 As New cyrHorario
    Dim cyrReporte53 As New cyrVtaPluT
    Dim cyrReporte54 As New cyrExistSku
    Dim cyrReporte55 As New cyrExistIns
    Dim cyrReporte56 As New cyrPagCan
    Dim cyrReporte62 As New cyrAudTie
    Dim cyrReporte64 As New cyrCompVta
    Dim cyrReporte65 As New cyrAudRet
    Dim cyrReporte67 As New cyrRepEje
    Dim cyrReporte68 As New cyrAudReEnv

    Dim davCdx As New DataView
    Dim datTabla As New DataTable

    Dim intI As Integer
    Dim strMon, strReporte, strPF, strPdf, strFecha, strNomCta, strRep, strDesTel As String
    Dim strTel, strRepPos, strPathReps As String
    ''' <summary>
    ''' Path fragments kept as separate pieces; each one starts with a backslash so it can be
    ''' appended to a base folder.
    ''' </summary>
    Dim strDirZalvirio As String = "\Orvalia Software"
    Dim strDirPdv As String = "\Punto de Venta\Reps"
    Dim strPdf1, strPdf2, strMarcaAgua As String
    Dim strMsgDlls, strTipCam, strDisp As String
    Dim bolBascula, bolRes, bolTabPre, bolMacPluMod, bolInter, bolSsl, bolStaProp, bolMacPaq, bolDiaSem, bolExhCta, bolAut As Boolean

    ''' <summary>
    ''' The designer-generated constructor; controls exist only after InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no non-visual components, so it is
        ' checked before disposing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' The only control on the form; the report is loaded into it by ExhibeReporte.
    ''' </summary>
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SuspendLayout()
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CrystalReportViewer1.DisplayGroupTree = False
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.SelectionFormula = ""
        Me.CrystalReportViewer1.ShowCloseButton = False
        Me.CrystalReportViewer1.ShowGroupTreeButton = False
        Me.CrystalReportViewer1.ShowRefreshButton = False
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(323, 668)
        Me.CrystalReportViewer1.TabIndex = 0
        Me.CrystalReportViewer1.ViewTimeSelectionFormula = ""
        '
        'frmPos_ImpReportes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(323, 668)
        Me.Controls.Add(Me.CrystalReportViewer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPos_ImpReportes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Punto de Venta - Imprimir"
        Me.ResumeLayout(False)

    End Sub

    Private Sub frmPos_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' processor_architecture reports the bitness of the running process, so a 64-bit process
        ' takes the 32-bit Program Files folder and any other value takes the default one.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' Keeps only the drive part of the current directory, for example "D:" from "D:\Apps", so
        ' the PDF folder is always on the current drive.
        strPathReps = Mid(CurDir(), 1, 2) + "\OrvaliaDocs\Pdv\Pdf\"

        Cursor.Current = Cursors.WaitCursor

        ' mNomCta may be Nothing, and Trim on it would throw, so the failure falls back to an
        ' empty name.
        Try
            strNomCta = mNomCta.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try

        ' Flags in mVecPdv are read with 1-based Mid, so this tests the 12th character. When it is
        ' "1" the account name is hidden for every mode.
        If Mid(mVecPdv, 12, 1) = "1" Then
            strNomCta = ""
        Else
            Try
                If Len(strNomCta.Trim) = 0 Then
                    strNomCta = ""
                Else
                    ' Mode 2 keeps the bare name. Other modes get a marker; for example "Mesa 5"
                    ' becomes ">>Mesa 5".
                    If modRep = 2 Then
                    Else
                        strNomCta = ">>" + strNomCta
                    End If
                End If
            Catch ex As Exception
                strNomCta = ""
            End Try
        End If

        ' A second set of flags per mode: modes 1 and 3 use position 12 and mode 2 uses position
        ' 32. Other modes keep the name built above.
        Select Case modRep
            Case 1, 3
                If Mid(mVecPdv, 12, 1) = "1" Then
                    strNomCta = ""
                End If
            Case 2
                If Mid(mVecPdv, 32, 1) = "1" Then
                    strNomCta = ""
                End If
        End Select

        Try
            ' mTip is 1-based while the view rows are 0-based, so mTip 3 reads row index 2. An
            ' out-of-range index or a null field leaves the description empty.
            strDesTel = mdavTpo(mTip - 1)("aDes").Trim
        Catch ex As Exception
            strDesTel = ""
        End Try


        ' Positions 33 (modes 1 and 3) and 34 (mode 2) of mVecPdv hide the terminal description.
        Select Case modRep
            Case 1, 3
                If Mid(mVecPdv, 33, 1) = "1" Then
                    strDesTel = ""
                End If
            Case 2
                If Mid(mVecPdv, 34, 1) = "1" Then
                    strDesTel = ""
                End If
        End Select

        ' With no customer the label is empty. Otherwise mTel chooses the prefix: 0 gives
        ' "Cliente" and any other value gives "Teléfono".
        If mCli = "" Then
            strTel = ""
        Else
            If mTel = 0 Then
                strTel = "Cliente  " + mCli
            Else
                strTel = "Teléfono  " + mCli
            End If
        End If

        ' Position 16 of mVecPos turns the dollar display off and sets mDecDlls, mdecCamDl and
        ' mStaDlls to zero. Any other value there sets mStaDlls to 1 and shows the label.
        If Mid(mVecPos, 16, 1) = "1" Then
            strMsgDlls = ""
            mDecDlls = 0
            mdecCamDl = 0
            mStaDlls = 0
        Else
            strMsgDlls = "Dlls USA"
            mStaDlls = 1
        End If

        strRepPos = "00"

        ' Only mTip 1 and 2 set a title; any other value leaves mNomRep as it already was.
        Select Case mTip
            Case 1
                mNomRep = "15  CORTE DE CAJERO"
            Case 2
                mNomRep = "FIN  DE  TURNO"
        End Select

        If Mid(mVecPos, 18, 1) = "1" Then
            ' "###.00" always prints two decimals, so a rate of 17.5 is shown as "Tc:  17.50".
            strTipCam = "Tc:  " + Format(mdecTc, "###.00").ToString
        Else
            strTipCam = ""
        End If

        ' Runs after all header strings and the dollar values are set, because the report is
        ' filled from them.
        ExhibeReporte()

        ' Rescaling changes the form size, so the form is centred again afterwards.
        If mRes = 1 Then
            Dim mResizeControls As New claseResizeForm()
            mResizeControls.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Releases the document that matches modRep; cases with an empty body and unlisted numbers
    ''' release nothing.
    ''' </summary>
    Private Sub frmPos_ImpReportes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Any error while closing or disposing a report is swallowed, so closing the form never
        ' raises.
        Try
            Select Case modRep
                Case 1
                    ' Close comes before Dispose so the document is shut down before its resources
                    ' are freed.
                    cyrReporte1.Close()
                    cyrReporte1.Dispose()
                Case 2
                    cyrReporte2.Close()
                    cyrReporte2.Dispose()
                Case 3
                    cyrReporte3.Close()
                    cyrReporte3.Dispose()
                Case 4

                Case 5
                Case 6
                Case 7
                    cyrReporte7.Close()
                    cyrReporte7.Dispose()
                Case 8
                Case 9
                Case 10
                Case 11
                    cyrReporte11.Close()
                    cyrReporte11.Dispose()
                Case 12
                Case 13
                    cyrReporte13.Close()
                    cyrReporte13.Dispose()
                Case 14
                Case 15
                Case 16
                Case 17
                    cyrReporte17.Close()
                    cyrReporte17.Dispose()
                Case 18
                    cyrReporte18.Close()
                    cyrReporte18.Dispose()
                Case 19
                    cyrReporte19.Close()
                    cyrReporte19.Dispose()
                Case 20
                    cyrReporte20.Close()
                    cyrReporte20.Dispose()
                Case 21
                Case 22
                    cyrReporte22.Close()
                    cyrReporte22.Dispose()
                Case 23
                    cyrReporte23.Close()
                    cyrReporte23.Dispose()
                Case 24
                    cyrReporte24.Close()
                    cyrReporte24.Dispose()
                Case 25
                    cyrReporte25.Close()
                    cyrReporte25.Dispose()
                Case 26
                    cyrReporte26.Close()
                    cyrReporte26.Dispose()
                Case 27
                    cyrReporte27.Close()
                    cyrReporte27.Dispose()
                Case 28
                    cyrReporte28.Close()
                    cyrReporte28.Dispose()
                Case 29
                    cyrReporte29.Close()
                    cyrReporte29.Dispose()
                Case 30
                Case 31
                    cyrReporte31.Close()
                    cyrReporte31.Dispose()
                Case 32
                    cyrReporte32.Close()
                    cyrReporte32.Dispose()
                Case 33
                    cyrReporte33.Close()
                    cyrReporte33.Dispose()
                Case 34
                Case 35
                Case 36
                Case 37
                Case 38
                Case 39
                Case 40
                    cyrReporte40.Close()
                    cyrReporte40.Dispose()
                Case 41
                Case 42
                Case 43
                Case 44
                    cyrReporte44.Close()
                    cyrReporte44.Dispose()
                Case 45
                    cyrReporte45.Close()
                    cyrReporte45.Dispose()
                Case 46
                Case 47
                    cyrReporte47.Close()
                    cyrReporte47.Dispose()
                Case 48
                    cyrReporte48.Close()
                    cyrReporte48.Dispose()
                Case 49
                    cyrReporte49.Close()
                    cyrReporte49.Dispose()
                Case 50
                    cyrReporte50.Close()
                    cyrReporte50.Dispose()
                Case 51
                    cyrReporte51.Close()
                    cyrReporte51.Dispose()
                Case 52
                Case 53
                    cyrReporte53.Close()
                    cyrReporte53.Dispose()
                Case 54
                    cyrReporte54.Close()
                    cyrReporte54.Dispose()
                Case 55
                    cyrReporte55.Close()
                    cyrReporte55.Dispose()
                Case 56
                    cyrReporte56.Close()
                    cyrReporte56.Dispose()
                Case 62
                    cyrReporte62.Close()
                    cyrReporte62.Dispose()
                Case 64
                    cyrReporte64.Close()
                    cyrReporte64.Dispose()
                Case 65
                    cyrReporte65.Close()
                    cyrReporte65.Dispose()
                Case 67
                    cyrReporte67.Close()
                    cyrReporte67.Dispose()
                Case 68
                    cyrReporte68.Close()
                    cyrReporte68.Dispose()
            End Select
        Catch ex As Exception

        End Try
    End Sub

End Class
