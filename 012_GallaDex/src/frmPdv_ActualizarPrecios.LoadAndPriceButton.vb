' Sets up the branch price-update screen on load and, from the update button, starts pushing
' prices (and, optionally, boards) to the branches listed in davLoc. Clicking a grid row removes
' that branch from davLoc before the run. The run follows a fixed order: confirm, clear the log,
' load the PLU data (and board data if chkActTab is checked), size both progress bars from the
' loaded counts, then hand the work to Inicia_Proceso on a separate thread. That thread is why
' Load turns off the cross-thread check.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports ZipForge

Partial Public Class frmPdv_ActualizarPrecios
    Inherits System.Windows.Forms.Form

#Region "Manejo forma"

    Private Sub frmPdv_ActualizarPrecios_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' A process that reports AMD64 gets the Program Files (x86) folder; any other value gets
        ' plain Program Files.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If
        Exhibe_Suc()

        bLoad = False
        lblMsg.Text = ""

        btnAct.Focus()

        Carga_controles()

        Autoriza_Opciones()

        Autoriza_botones()

        ' This turns the check off for every form (the setting is shared); the pushes' threads
        ' change the label and the bars through Controles, on this form's thread.
        CheckForIllegalCrossThreadCalls = False

        ' Resizing runs only when mRes is 1. ResizeGrid takes no argument, so grdLoc is placed in
        ' mGrd just before it is called.
        If mRes = 1 Then
            Dim clsR As New claseResizeForm
            clsR.ResizeForm(Me, mWidht, mHeight)
            mGrd = grdLoc
            clsR.ResizeGrid()
            CenterToScreen()
        End If

        'Datos de la empresa
        Dim o_clsLg As New claseLogoSierra
        o_clsLg.clase_ExhibeLogo()

        ' The logo and the icon each get their own empty Catch, so a failure in one neither blocks
        ' the other nor stops the form from opening.
        Try
            PicLogo.Image = o_clsLg.clase_picLogo1c
        Catch ex As System.Exception
        End Try

        Try
            Me.Icon = o_clsLg.clase_icon
        Catch ex As Exception
        End Try

        'TIPO DE CAMBIO
        lblTc.Text = Format(mdecTc, "##0.00").ToString

        ' When the 122nd character of mVecPdv is "1", the grid is disabled, so clicks can no
        ' longer remove branches and the run covers every loaded branch.
        If Mid(mVecPdv, 122, 1) = "1" Then
            Me.grdLoc.Enabled = False
        End If
    End Sub

#End Region

#Region "Tablas"

    Private Sub btnAct_Click(sender As System.Object, e As System.EventArgs) Handles btnAct.Click
        Beep()

        intOpc = 1

        ' The count of davLoc reflects branches already removed by grid clicks. Zero ends the
        ' handler before any data is loaded.
        If davLoc.Count = 0 Then
            Beep()
            MessageBox.Show("No hay sucursales asignadas", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        ElseIf davLoc.Count = 1 Then
            ' Four texts are possible: singular or plural wording, crossed with prices only or
            ' prices plus boards (chkActTab). Every variant defaults to No, so pressing Enter
            ' cancels.
            Select Case chkActTab.Checked
                Case False
                    Respuesta = MessageBox.Show("¿ Desea actualizar precios en " & davLoc.Count.ToString & " sucursal ? " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Este proceso:" & vbCr & "1. Actualiza las 9 tablas de precios en cada sucursal." & vbCr & "2. Alta de nuevos plus." & vbCr & vbCr & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr & "1. Actualiza los precios de la sucursal en el momento." & vbCr & "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr & "Confirmar...", "Actualizar precios...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                Case True
                    Respuesta = MessageBox.Show("¿ Desea actualizar precios en " & davLoc.Count.ToString & " sucursal ? " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Este proceso:" & vbCr & "1. Actualiza las 9 tablas de precios en cada sucursal." & vbCr & "2. Alta de nuevos plus." & vbCr & vbCr & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr & "1. Actualiza los precios de la sucursal en el momento." & vbCr & "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr & "TAMBIEN esta solicitando actualizar tableros " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Este proceso:" & vbCr & "1. Alta de nuevos tableros." & vbCr & "2. Sustituye los tableros en cada sucursal." & vbCr & vbCr & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr & "1. Actualiza los tableros de la sucursal en el momento." & vbCr & "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr & "Confirmar...", "Actualizar precios y tableros...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            End Select
        Else
            Select Case chkActTab.Checked
                Case False
                    Respuesta = MessageBox.Show("¿ Desea actualizar precios en " & davLoc.Count.ToString & " sucursales ? " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Este proceso:" & vbCr & "1. Actualiza las 9 tablas de precios en cada sucursal." & vbCr & "2. Alta de nuevos plus." & vbCr & vbCr & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr & "1. Actualiza los precios de la sucursal en el momento." & vbCr & "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr & "Confirmar...", "Actualizar precios...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                Case True
                    Respuesta = MessageBox.Show("¿ Desea actualizar precios en " & davLoc.Count.ToString & " sucursales ? " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Este proceso:" & vbCr & "1. Actualiza las 9 tablas de precios en cada sucursal." & vbCr & "2. Alta de nuevos plus." & vbCr & vbCr & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr & "1. Actualiza los precios de la sucursal en el momento." & vbCr & "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr & "TAMBIEN esta solicitando actualizar tableros " & vbCr & "Recuerde que son bases de datos espejo." & vbCr & vbCr & "Este proceso:" & vbCr & "1. Alta de nuevos tableros." & vbCr & "2. Sustituye los tableros en cada sucursal." & vbCr & vbCr & "ESTE PROCESO ES MUY DELICADO. Es importante entenderlo." & vbCr & "1. Actualiza los tableros de la sucursal en el momento." & vbCr & "2. Se recomienda no hacerlo si la sucursal está en operación." & vbCr & vbCr & "Confirmar...", "Actualizar precios y tableros...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            End Select
        End If

        ' Nothing is reset, loaded or started unless the user answers Yes.
        If Respuesta = MsgBoxResult.Yes Then
            btnActEmp.Enabled = False
            intErr = 0
            intAltas = 0
            intModif = 0

            lblMsg.Visible = True
            lblMsg.Text = ""
            Inhabilitar_Botones()
            ' The log goes on the drive of the current directory. For example, CurDir() =
            ' "D:\Apps\Pdv" gives "D:\SierraDocs\Bitacoras\Pdv\Bitacora_ActPlu.log".
            strArch = Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Pdv\Bitacora_ActPlu.log"

            Try
                ' Each run deletes the previous log first. A missing file raises an error that is
                ' ignored.
                Kill(strArch)
            Catch ex As Exception
            End Try

            ' If loading PLUs or boards throws, the buttons are re-enabled and the handler exits
            ' before the progress bars are set or the thread starts.
            Try
            Cargar_Plus()

            If chkActTab.Checked Then
                Cargar_TbtCed()
                Cargar_TbcCed()
            End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Habilitar_Botones()
                Exit Sub
            End Try
            ' intMax is reassigned between the two calls, so the first bar is set up while intMax
            ' holds the PLU count and the second while it holds the branch count.
            intMax = davPlu.Count
            Parametros_ProgressBar()
            intMax = davLoc.Count
            Parametros_ProgressBar1()
            ' The click handler returns as soon as the thread starts. Inicia_Proceso then runs in
            ' the background while the form stays responsive.
            Dim Th As New Threading.Thread(AddressOf Inicia_Proceso)
            Th.Start()
        End If
    End Sub

    ''' <summary>
    ''' Each click removes the selected branch from davLoc, whose count drives the confirmation text
    ''' and the second progress bar; CurrentRowIndex is -1 when no row is selected. A double click
    ''' raises Click once, so it removes one branch.
    ''' </summary>
    Private Sub grdLoc_Click(sender As System.Object, e As System.EventArgs) Handles grdLoc.Click
        If Me.grdLoc.CurrentRowIndex <> -1 Then
            Try
                ' A failed delete is ignored. lblReg is still refreshed from davLoc.Count, so the
                ' label always shows the real number of remaining branches.
                davLoc.Delete(grdLoc.CurrentRowIndex)
            Catch ex As Exception
            End Try
            lblReg.Text = davLoc.Count.ToString
            btnAct.Focus()
        End If
    End Sub

#End Region

End Class
