' Prepares this form on load and restores shared state on exit. Load saves the shared connection
' string, mPos, mEmp and mVecPos into form fields, and the exit button copies them back after
' calling Separar_BD and Borrar_Bd.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Partial Public Class frmPos_ReimprimirCtasCerr
    Inherits System.Windows.Forms.Form

    Private Sub frmPos_ReimprimirCtasCerr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On an AMD64 processor the 32-bit Program Files folder is used; otherwise the plain one.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        strPathTrfPdv = "C:\TrfPdv"

        ' Saved so that btnSalir_Click can restore the connection string.
        modstrcnnBDPdvOri = modstrcnnBDPdv
        intSel = 0
        bolTodo = False
        bolOpc = False
        dtpFec.MaxDate = Today
        btnInsFec.Enabled = False
        ' Extra buttons load only when character 61 of mVecPos is "1" and mExisteBotPer is True.
        If Mid(mVecPos, 61, 1) = "1" Then
            If mExisteBotPer = True Then
                Combo_Colores()
                Cargar_OtrosBotones()
                Exhibir_OtrosBotones()
            End If
        End If
        If mRes = 1 Then
            Dim res As New claseResizeForm
            res.ResizeForm(Me, mWidht, mHeight)
            ' mGrdView is reassigned before each grid is resized.
            mGrdView = grdCta
            res.ResizeGridView(mGrdView)
            mGrdView = grdCdx
            res.ResizeGridView(mGrdView)
            mGrdView = grdPag
            res.ResizeGridView(mGrdView)
            Me.CenterToScreen()
        End If
        strPosO = mPos
        strEmpO = mEmp
        strVecPosO = mVecPos
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Separar_BD()
        Borrar_Bd()
        ' Puts back the values saved in the Load handler before the form closes.
        modstrcnnBDPdv = modstrcnnBDPdvOri
        mPos = strPosO
        mEmp = strEmpO
        mVecPos = strVecPosO
        Me.Close()
    End Sub

    Private Sub grdCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCta.Click
        ' Zeroed before Exhibe_Nota runs for the clicked account.
        mdecIva = 0
        Exhibe_Nota()
    End Sub

End Class
