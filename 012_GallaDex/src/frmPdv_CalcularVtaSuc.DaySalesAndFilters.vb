' Works out one branch's sale totals for a chosen day and drives the filter and toolbar controls
' of the branch sales form. Cargar_Vta resets the shared totals, opens cnnBDVta with
' modstrcnnBDAnv, reads the row of vwAnvVtaTot for the date in dtpFec and fills the dec/int
' fields, which other members of the class read once it returns. cmbTipo decides which extra
' filters are visible. cmbPlu stores the start of its selected item in strPluX. The toolbar
' buttons reload the branch list or print the report.
Option Strict Off
Imports System.Data.SqlClient

Partial Public Class frmPdv_CalcularVtaSuc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cargar_Vta sets its connection string, opens it, then closes and disposes it within the same
    ''' call.
    ''' </summary>
    Private cnnBDVta As SqlConnection

    Private dapVta As SqlDataAdapter
    Private cmdVta As SqlCommand
    Private darVta As SqlDataReader
    Private dasVta As DataSet

    Private strVta As String
    Private strPluX As String
    ''' <summary>
    ''' Date as an eight-digit year-month-day string with no separators, a form SQL Server's
    ''' CONVERT(DATETIME, ...) reads the same way under any language setting.
    ''' </summary>
    Private strFechaG As String

    'Calculos
    Private decBru As Decimal
    Private decAbi As Decimal
    Private decDsc As Decimal

    ''' <summary>
    ''' intPer, intCta and intPlus are filled from columns 9, 7 and 2 of the view row.
    ''' </summary>
    Private intPer As Integer
    Private intCta As Integer
    Private intPlus As Integer
    ''' <summary>
    ''' Once set, later failures in the same loop over branches raise no further message boxes.
    ''' </summary>
    Private bolErrVta As Boolean

    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHor As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbPlu As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOrd As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Loads the day's totals for the date in dtpFec into the dec/int fields. With no row for the
    ''' date, or when the branch's server holds no comparison database of that year (error 4060),
    ''' the fields stay zero; any other error opening the connection or running the query is shown,
    ''' once per run of the branch loop (btnAct_Click clears bolErrVta).
    ''' </summary>
    Private Sub Cargar_Vta()

        ' Every total is zeroed before the query, so a missing row or a failed read never leaves
        ' the previous branch's figures behind.
        decSub = 0
        intPlus = 0
        decDsc = 0
        intCta = 0
        intPer = 0
        decIva = 0
        decAbi = 0

        decTot = 0
        decBru = 0

        Try
            'abre conexion para tabla de facturas
            cnnBDVta.ConnectionString = modstrcnnBDAnv
            ' Opening inside the Try sends a connection failure, such as error 4060, to the Catch
            ' below.
            cnnBDVta.Open()

            'determina cadena de busqueda del subtotal (verifica la fecha seleccionada)
            strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd").ToString
            ' The ordinals read below depend on this column order: 1 avtImp, 2 avtUni, 5 avtAju, 7
            ' avtCue, 9 avtPer, 13 avtIva, 15 avtAbi. Adding or moving a column ahead of them
            ' shifts those readings. Only these seven of the 24 columns are used.
            strVta = "SELECT avtFecha, avtImp, avtUni, avtDif, avtMen, avtAju, avtAjr, avtCue, avtNot, avtPer, avtCai, avtCau, avtCar, avtIva, " & _
                "avtPro, avtAbi, avtPpd, avtPaj, avtPcu, avtPno, avtPpe, avtBru, avtPpl, avtDia " & _
                "FROM  vwAnvVtaTot " & _
                "WHERE (avtFecha = CONVERT(DATETIME, " & PreparaStr(strFechaG) & "))"

            cmdVta = New SqlCommand(strVta, cnnBDVta)
            dapVta.SelectCommand = New SqlCommand(strVta, cnnBDVta)
            ' Only the first row returned is read.
            darVta = cmdVta.ExecuteReader

            If darVta.HasRows Then
                If darVta.Read Then

                    'recupera subtotal de la venta del dia sise
                    Try
                        ' Each column has its own Try, so a NULL or a value of another type zeroes
                        ' that one total and leaves the rest intact.
                        decSub = darVta.GetDecimal(1)
                    Catch ex As Exception
                        decSub = 0
                    End Try

                    'recupera intPlus - unidades totales
                    Try
                        ' CInt rounds to the nearest integer and sends halves to the even value,
                        ' so 2.5 units become 2.
                        intPlus = CInt(darVta.GetDecimal(2))
                    Catch ex As Exception
                        intPlus = 0
                    End Try

                    'recupera decDsc
                    Try
                        decDsc = darVta.GetDecimal(5)
                    Catch ex As Exception
                        decDsc = 0
                    End Try

                    'trae intcta
                    Try
                        ' GetInt32 needs an int column. Any other type throws and the count
                        ' becomes 0.
                        intCta = darVta.GetInt32(7)
                    Catch ex As Exception
                        intCta = 0
                    End Try

                    'trae intPer
                    Try
                        intPer = darVta.GetInt32(9)
                    Catch ex As Exception
                        intPer = 0
                    End Try

                    'trae iva
                    Try
                        decIva = darVta.GetDecimal(13)
                    Catch ex As Exception
                        decIva = 0
                    End Try

                    'trae abi
                    Try
                        decAbi = darVta.GetDecimal(15)
                    Catch ex As Exception
                        decAbi = 0
                    End Try

                    'calcula total
                    decTot = decSub + decIva

                    'calcula bruto
                    Select Case decAbi
                        ' decTot is decSub plus decIva. Either sign of decAbi adds its absolute
                        ' value. For decTot 100, decDsc 10 and decAbi -5 or 5, the gross is 115 in
                        ' both cases. With decAbi 0 it is 110.
                        Case Is < 0
                            decBru = decTot + decDsc - decAbi
                        Case Is > 0
                            decBru = decTot + decDsc + decAbi
                        Case Else
                            decBru = decTot + decDsc
                    End Select


                End If
            End If

        Catch ex As Exception
            ' SQL error 4060 means the login cannot open the requested database. It is passed over
            ' silently, and the totals stay zero.
            If Not bolErrVta AndAlso Not (TypeOf ex Is SqlException AndAlso CType(ex, SqlException).Number = 4060) Then
                bolErrVta = True
                MessageBox.Show(modstrBDAnv & ": " & ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Finally

            ' Runs on success and failure alike. After a failure the totals stay as they were set
            ' so far.
            dapVta.Dispose()
            dasVta.Dispose()

            cnnBDVta.Close()
            cnnBDVta.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Index 0 hides every extra filter. Index 1 shows the hour combo and calls Inicializa_Loc.
    ''' Index 2 shows the product and order combos. Whenever cmbHor is hidden it goes back to its
    ''' first item.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        Select Case cmbTipo.SelectedIndex
            Case 0
                Label3.Visible = False
                cmbHor.Visible = False
                cmbHor.SelectedIndex = 0
                Label4.Visible = False
                cmbPlu.Visible = False
                Label5.Visible = False
                cmbOrd.Visible = False
            Case 1
                Label3.Visible = True
                cmbHor.Visible = True
                Inicializa_Loc()
                Label4.Visible = False
                cmbPlu.Visible = False
                Label5.Visible = False
                cmbOrd.Visible = False
            Case 2
                Label3.Visible = False
                cmbHor.Visible = False
                cmbHor.SelectedIndex = 0
                Label4.Visible = True
                cmbPlu.Visible = True
                Label5.Visible = True
                cmbOrd.Visible = True
        End Select

        ' The assignment throws if cmbPlu has no items, and that is ignored. When the index
        ' actually changes, it raises cmbPlu_SelectedIndexChanged, which then sets the visibility
        ' of Label5 and cmbOrd itself.
        Try
            'actualiza lote producto
            cmbPlu.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmbPlu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPlu.SelectedIndexChanged
        Try
            ' Mid is 1-based, so this takes the first five characters of the item's text, or the
            ' whole text when it is shorter.
            strPluX = Mid(CStr(cmbPlu.SelectedItem), 1, 5)
        Catch ex As Exception
            strPluX = ""
        End Try

        ' The order combo is offered only while the first product entry is selected.
        Select Case cmbPlu.SelectedIndex
            Case 0
                Label5.Visible = True
                cmbOrd.Visible = True
            Case Else
                Label5.Visible = False
                cmbOrd.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' Reloads the branch list and disables printing, leaving the date editable for a new
    ''' calculation.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Exhibe_Suc()

        ImprimirToolStripButton.Enabled = False
        dtpFec.Enabled = True

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        ' Opens frmPdv_AltaSuc modally, then reloads the branch list so changes made there show
        ' up.
        Dim f As New frmPdv_AltaSuc
        f.ShowDialog()
        f.Dispose()
        Exhibe_Suc()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Imprimir_Reporte()
    End Sub


End Class
