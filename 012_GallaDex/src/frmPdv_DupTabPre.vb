' Copies one price column of every eligible product into another price column of the same product
' table. On load, the form reads vwPlu into the DataView davPlu. The button handler reads the
' source and target column numbers from two numeric controls, asks for confirmation and then walks
' davPlu row by row. For each qualifying key, Actualizar_Tabla reads the source price,
' Actualizar_Precio chooses the target UPDATE statement and Actualiza_datos runs it on the
' connection the handler opened. Class fields (intI, strPluX, decPre, strCvePlu, strDatos) carry
' the state between these calls, so they must run in that order inside the loop.
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.IO.Compression
Imports System.IO.TextReader
Imports System.IO.TextWriter
Imports System.Math
Imports System.Data
Imports System.Data.SqlClient
Imports ZipForge
Imports zxing

Public Class frmPdv_DupTabPre
    ''' <summary>
    ''' Opened by btnACt_Click before the loop and closed after it; every UPDATE in Actualiza_datos
    ''' runs on this connection, so it must be open whenever that method is called.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDPluT As New SqlConnection
    Dim cnnBDPluX As New SqlConnection
    Dim dapPdv As New SqlDataAdapter
    Dim cmdPdv As New SqlCommand
    Dim darPdv As SqlDataReader
    Dim dasPdv As New DataSet
    Dim davPdv As New DataView
    Dim datPdv As New DataTable
    Dim strPdv As String

    Dim dapPlu As New SqlDataAdapter
    Dim cmdPlu As New SqlCommand
    Dim darPlu As SqlDataReader
    Dim dasPlu As New DataSet
    Dim davPlu As New DataView
    Dim datPlu As New DataTable
    Dim strPlu As String

    Dim dapPluT As New SqlDataAdapter
    Dim cmdPluT As New SqlCommand
    Dim darPluT As SqlDataReader
    Dim dasPluT As New DataSet
    Dim davPluT As New DataView
    Dim datPluT As New DataTable
    Dim strPluT As String

    Dim dapPluX As New SqlDataAdapter
    Dim cmdPluX As New SqlCommand
    Dim darPluX As SqlDataReader
    Dim dasPluX As New DataSet
    Dim davPluX As New DataView
    Dim datPluX As New DataTable
    ''' <summary>
    ''' Holds the product key while the loop reads it, then is overwritten with the UPDATE text in
    ''' Actualizar_Precio; strCvePlu keeps the key across that overwrite.
    ''' </summary>
    Dim strPluX As String
    Dim strDatos As String

    Dim cmdDatos As New SqlCommand

    Dim intMax, intI, intP As Integer
    Dim Respuesta

    Dim strCvePlu As String
    Dim decPre, decPre1, decPre2, decPre3, decPre4, decPre5, decPre6, decPre7, decPre8, decPre9 As Decimal
    Dim decPrk1, decPrk2, decPrk3, decPrk4, decPrk5, decPrk6, decPrk7, decPrk8, decPrk9 As Decimal
    Dim bLoad As Boolean = True
    Dim dr1 As DataRow

    Dim intTabT As Integer      'Tabla temporal
    Dim intTabA As Integer      'Tabla a Actualizar

    Private Sub frmPdv_DupTabPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cargar_Plus()
        ' Both selectors start at 1, which the button rejects as the same table until the user
        ' changes one of them.
        nudPre.Value = 1
        nudTem.Value = 1

        bLoad = False

        ' When mRes is 1 the form is rescaled to mWidht by mHeight and re-centred.
        If mRes = 1 Then
            Dim frmResize As New claseResizeForm
            frmResize.ResizeForm(Me, mWidht, mHeight)
            Me.CenterToScreen()
        End If

        Dim frmLogo As New claseLogoSierra

        frmLogo.clase_ExhibeLogo()

        ' A missing logo image or icon is ignored so that the form still opens.
        Try
            PicLogo.Image = frmLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = frmLogo.clase_icon
        Catch ex As Exception
        End Try

    End Sub


    Private Sub btnACt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnACt.Click
        intTabT = Convert.ToInt32(nudTem.Value)     'Tabla temporal
        intTabA = Convert.ToInt32(nudPre.Value)     'Tabla a Actualizar

        ' Equal numbers would copy a column onto itself, so the process stops before asking for
        ' confirmation.
        If intTabT = intTabA Then
            Beep()
            MessageBox.Show("es la misma tabla..", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Button2 (No) is the default, so pressing Enter cancels.
        Respuesta = MessageBox.Show("Este proceso duplicará los precios de la" & vbCr & _
                "Tabla de Precios " & nudTem.Value.ToString & ", en la Tabla de Precios " & nudPre.Value.ToString & vbCr & _
                "Nota:  Se recomienda tener un respaldo, antes de actualizar." & vbCr & vbCr & "Confirmar...", "Confirmar!", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

        If Respuesta = MsgBoxResult.Yes Then
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()

            ' The bar's maximum equals the row count and each row advances it by one step, so it
            ' fills on the last row.
            intMax = davPlu.Count
            Parametros_ProgressBar()

            For intI = 0 To davPlu.Count - 1
                PBar1.PerformStep()

                Try
                    ' A null key or a missing column raises an error here and becomes an empty
                    ' string, which fails the length test below and is skipped.
                    strPluX = davPlu.Item(intI).Item("aCve").Trim     'Nos regresa la Clave
                Catch ex As Exception
                    strPluX = ""    'No hay clave
                End Try

                'Si clave, que satisfaga ciertas condiciones...
                If Len(strPluX) = 5 AndAlso (Mid(strPluX, 1, 1) <> "9") Then
                    ' Only five-character keys not starting with "9" are updated: "12345" is
                    ' copied, while "91234" and "1234" are left untouched.
                    Actualizar_Tabla()  'Duplica los precios
                End If

            Next

            PBar1.Visible = False

            ' The connection is closed only after every row has been processed.
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()

            ' strTipo and strActividad must be set before Registra_seguridad, which reads them;
            ' the text records both the source and the target table numbers.
            strTipo = "P"
            strActividad = "Proceso automático:  Se duplicó tabla de precios  " & nudTem.Value.ToString & _
                "  en tabla de precios  " & nudPre.Value.ToString     'La actividad que se realizó
            Registra_seguridad()        'Graba la operación realizada

            Beep()

            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Loads every row of vwPlu into dasPlu and exposes its DefaultView as davPlu, which the update
    ''' loop indexes by intI. A load error is shown in a message box, and the adapter, dataset and
    ''' connection are released either way.
    ''' </summary>
    Private Sub Cargar_Plus()

        Try

            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()

            strPlu = "SELECT * " & _
                     "FROM vwPlu "

            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")

            datPlu = dasPlu.Tables("tabPlu")

            ' davPlu is replaced only after a successful fill; otherwise it keeps the empty view
            ' created with the field.
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Picks the source column aPre1 to aPre9 from intTabT for the current row intI. A null or
    ''' non-numeric value becomes 0, which Actualizar_Precio then skips, so a blank source price
    ''' never erases a target price. If intTabT is outside 1 to 9, nothing is read and the product
    ''' is skipped. For example, with intTabT = 3 and aPre3 = 12.50, decPre becomes 12.50.
    ''' </summary>
    Private Sub Actualizar_Tabla()
        Select Case intTabT             'Leer la tabla que se va duplicar y usar su precio
            Case 1
                Try
                    decPre = davPlu.Item(intI).Item("aPre1")    'Tabla 1
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
            Case 2
                Try
                    decPre = davPlu.Item(intI).Item("aPre2")    'Tabla 2
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
            Case 3
                Try
                    decPre = davPlu.Item(intI).Item("aPre3")    'Tabla 3
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
            Case 4
                Try
                    decPre = davPlu.Item(intI).Item("aPre4")    'Tabla 4
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
            Case 5
                Try
                    decPre = davPlu.Item(intI).Item("aPre5")    'Tabla 5
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
            Case 6
                Try
                    decPre = davPlu.Item(intI).Item("aPre6")    'Tabla 6
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
            Case 7
                Try
                    decPre = davPlu.Item(intI).Item("aPre7")    'Tabla 7
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
            Case 8
                Try
                    decPre = davPlu.Item(intI).Item("aPre8")    'Tabla 8
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
            Case 9
                Try
                    decPre = davPlu.Item(intI).Item("aPre9")    'Tabla 9
                Catch ex As Exception
                    decPre = 0D
                End Try
                Actualizar_Precio()
        End Select
    End Sub
    ''' <summary>
    ''' Saves the key in strCvePlu first, because strPluX is reused below for the SQL text. It then
    ''' picks the target column PdvPlu_Pre1 to PdvPlu_Pre9 from intTabA and writes only when decPre
    ''' is positive. For example, intTabA = 5 and decPre = 12.50 sets PdvPlu_Pre5 to 12.50 for that
    ''' key. Zero or negative prices leave the target unchanged.
    ''' </summary>
    Private Sub Actualizar_Precio()
        strCvePlu = strPluX
        Select Case intTabA
            Case 1
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre1 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    ' strDatos is the statement Actualiza_datos actually executes.
                    strDatos = strPluX
                    Actualiza_datos()
                End If
            Case 2
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre2 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos()
                End If
            Case 3
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre3 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos()
                End If
            Case 4
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre4 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos()
                End If
            Case 5
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre5 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos()
                End If
            Case 6
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre6 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos()
                End If
            Case 7
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre7 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos()
                End If
            Case 8
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre8 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos()
                End If
            Case 9
                If decPre > 0 Then
                    strPluX = "UPDATE PdvPlu SET PdvPlu_Pre9 = @Pre WHERE PdvPlu_Cve = @Cve"
                    dapPluX.UpdateCommand = New SqlCommand(strPluX, cnnBDPdv)
                    strDatos = strPluX
                    Actualiza_datos()
                End If
        End Select
    End Sub

    Private Sub Actualiza_datos()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            cmdDatos.Parameters.AddWithValue("@Pre", decPre)
            cmdDatos.Parameters.AddWithValue("@Cve", strCvePlu)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Shows the bar from 0 to intMax; intMax must be set before this call.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub


    ''' <summary>
    ''' Passes the current user's number, trimmed name, strTipo and trimmed strActividad to
    ''' claRegSeg, which records the entry.
    ''' </summary>
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub

    ''' <summary>
    ''' Turns a value into a quoted SQL literal. Blank or whitespace-only input gives the unquoted
    ''' word NULL. Otherwise single quotes are doubled and the trimmed text is wrapped, so "O'Neil "
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
End Class
