' Shows a live sales summary. On load it reads the screen mode, blocks a second copy of the
' program, and takes the license key and SQL instance from the command line to build the BDPdv
' connection string. After that a timer repeatedly calls Calcular_Venta, which reopens the
' connection and fills six labels with sums from vwCdx and vwCta. PreparaStr quotes the literals
' placed into those queries.
Imports System.Data.SqlClient

Public Class frmVta__MenuPrincipal
    Private cnnBDSum As New SqlConnection
    Private strSum As String
    Private cmdSum As New SqlCommand
    Private strVecPdv As String
    Private strHora As String
    Private strPF As String
    Private strClaveLicencia As String

    Private strSvrPos As String
    Private strCnnBDAut As String
    Private datFecVta As Date
    Private datFecCie As Date

    Private Sub frmVta__MenuPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsRes As New claseLeerResolucion
        clsRes.Leer_Resolucion()
        Try
            ' Converts the third character of mResolucion, read after Leer_Resolucion runs, to an
            ' integer. A non-numeric or missing character leaves 0, and only 1 triggers the resize
            ' below.
            mRes = Mid(mResolucion, 3, 1)
        Catch ex As Exception
            mRes = 0
        End Try

        ' The count includes this process, so more than one match means another copy with the same
        ' process name is already running.
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
            Beep()
            MessageBox.Show("Este sistema ya está en ejecución...", "Servidor de Punto de Venta", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On AMD64 this takes the 32-bit Program Files folder, otherwise the default one.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        Leer_Instancia()

        ' Leer_Instancia leaves modSvrSql empty when the server argument is absent, so the form
        ' stops here.
        If modSvrSql = "" Then
            Beep()
            MessageBox.Show("No existe instancia de Sql", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        modstrBDPdv = "BDPdv"
        ' Pooling is off, so each Close in Calcular_Venta really ends the server session instead
        ' of returning it to a pool.
        modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;" & "Password=" & modPswSql & ";" & "Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"

        lblVtaNet.Text = ""
        lblCorDsc.Text = ""
        lblCob.Text = ""
        lblAbi.Text = ""
        lblPluCanc.Text = ""
        lblCanc.Text = ""

        Beep()

        Timer1.Enabled = True

        If mRes = 1 Then
            Dim clsM As New claseResizeForm
            clsM.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

    End Sub

    Private Sub frmVta__MenuPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Beep()
        Timer1.Enabled = False
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Call Calcular_Venta()
    End Sub
  
    ''' <summary>
    ''' Each query has its own Try, so one failing sum only resets its own label to zero. The outer
    ''' Catch ignores connection failures, leaving all labels unchanged until the next tick.
    ''' "#,###.00" gives 1234.5 as "1,234.50" and 0.5 as ".50".
    ''' </summary>
    Private Sub Calcular_Venta()
        Try
            cnnBDSum.ConnectionString = modstrcnnBDPdv
            cnnBDSum.Open()

            ' Sums aSub over every row whose aVod is not 'V'.
            strSum = "SELECT SUM(aSub) FROM vwCdx WHERE NOT (aVod = " & PreparaStr("V") & ")"
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                lblVtaNet.Text = Format(cmdSum.ExecuteScalar, "#,###.00").ToString
            Catch ex As Exception
                lblVtaNet.Text = "0.00"
            End Try
            strSum = "SELECT SUM(a94) FROM vwCta "
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                lblCorDsc.Text = Format(cmdSum.ExecuteScalar, "#,###.00").ToString
            Catch ex As Exception
                lblCorDsc.Text = "0.00"
            End Try
            strSum = "SELECT SUM(aVtaNet) FROM vwCta "
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                lblCob.Text = Format(cmdSum.ExecuteScalar, "#,###.00").ToString
            Catch ex As Exception
                lblCob.Text = "0.00"
            End Try

            ' Same total as the first query, narrowed to rows with aStaAbi '0'.
            strSum = "SELECT SUM(aSub) FROM vwCdx WHERE NOT (aVod = " & PreparaStr("V") & ") AND aStaAbi = " & PreparaStr("0")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                lblAbi.Text = Format(cmdSum.ExecuteScalar, "#,###.00").ToString
            Catch ex As Exception
                lblAbi.Text = "0.00"
            End Try

            ' Counts quantity (aCan), not amount, for 'V' rows, hence the integer format.
            strSum = "SELECT SUM(aCan) FROM vwCdx WHERE aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                lblPluCanc.Text = Format(cmdSum.ExecuteScalar, "#,##0").ToString
            Catch ex As Exception
                lblPluCanc.Text = "0"
            End Try

            strSum = "SELECT SUM(aSub) FROM vwCdx WHERE aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                lblCanc.Text = Format(cmdSum.ExecuteScalar, "#,###.00").ToString
            Catch ex As Exception
                lblCanc.Text = "0.00"
            End Try

            cnnBDSum.Close()
            cnnBDSum.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Leer_Instancia()
        ' Argument 0 is the executable itself, so a count of 1 means nothing was passed.
        If Environment.GetCommandLineArgs.Count = 1 Then
            Beep()
            MessageBox.Show("Error en Argumentos", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        ' Position 1 is the license key and position 2 is the SQL instance. Any third argument is
        ' rejected.
        For I = 1 To Environment.GetCommandLineArgs.Count - 1
            Select Case I
                Case Is = 1
                    strClaveLicencia = Environment.GetCommandLineArgs(I)
                Case Is = 2
                    modSvrSql = Environment.GetCommandLineArgs(I)
                    ' Keeps the host part of an instance name, so "PC1\SQLEXPRESS" gives "PC1".
                    Me.strSvrPos = modSvrSql.Split("\")(0)
                Case Else
                    Beep()
                    MessageBox.Show("Error en Argumentos", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                    Exit Sub
            End Select
        Next
    End Sub

    ''' <summary>
    ''' A blank value becomes an unquoted NULL. Otherwise single quotes are doubled before trimming
    ''' and wrapping, so "O'Neil" becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

End Class
