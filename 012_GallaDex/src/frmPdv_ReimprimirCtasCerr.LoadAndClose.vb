' Handles the form's lifecycle: loading resolves install and transfer paths, saves the current
' connection string, resets selection state and shows the initial accounts. Exiting calls
' Separar_BD and Borrar_Bd, then restores the saved connection string before closing. Clicking the
' accounts grid calls Exhibe_Nota.
Partial Public Class frmPdv_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------
    '-----------------------------------------------------
    '-----------------------------------------------------
    '-----------------------------------------------------
    Private Sub frmPdv_ReimprimirCtasCerr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Detectar 64b - Detect 64b
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' Any value other than "AMD64", including a missing variable, falls back to programfiles.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' Mid(CurDir, 1, 2) keeps only the drive, so a current directory of "D:\x" gives
        ' "D:\TrfPdv".
        strPathTrfPdv = Mid(CurDir, 1, 2) + "\TrfPdv"

        ' Saved so btnSalir_Click can put the connection string back on exit.
        modstrcnnBDPdvOri = modstrcnnBDPdv


        intSel = 0
        bolTodo = False
        ' Stops the date picker from selecting future dates.
        dtpFec.MaxDate = Today
        btnInsFec.Enabled = False

        Exhibe_CtasInicial()
        'grdCta
        If mRes = 1 Then
            Dim mObjResize As New claseResizeForm
            mObjResize.ResizeForm(Me, mWidht, mHeight)
            mGrdView = grdCta
            mObjResize.ResizeGridView(mGrdView)
            mGrdView = grdCdx
            mObjResize.ResizeGridView(mGrdView)
            mGrdView = grdPag
            mObjResize.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If

        Dim mclaseLogo As New claseLogoSierra
        mclaseLogo.clase_ExhibeLogo() 'Llama a la clase

        ' Each assignment has its own Try, so a failed image does not skip the icon; errors are
        ' discarded.
        Try
            PicLogo.Image = mclaseLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = mclaseLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub
    '-----------------------------------------------------
    '-----------------------------------------------------
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Separar_BD()
        Borrar_Bd()
        modstrcnnBDPdv = modstrcnnBDPdvOri


        Me.Close()
    End Sub
    '-----------------------------------------------------
    '-----------------------------------------------------
    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.Click
        Exhibe_Nota()
    End Sub
    '-----------------------------------------------------
    '-----------------------------------------------------
End Class
