' Sets up the PLU maintenance form when it loads and handles entry of the PLU key. On load, the
' form resolves the Program Files folder, resets its state and fields, applies permissions,
' sizing, logo and icon, enables the route button, and labels today's weekday. When txtCve reaches
' its maximum length, the key is stored in strCvePlu and processed, and the courtesy rule for
' certain prefixes is then applied. Inicializar_Forma returns the form to its blank entry state.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Math


Imports System
Imports System.Environment
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing
Imports System.Data.SqlClient.SqlClientPermission


Partial Public Class frmPdv_AltaPlu
    Inherits System.Windows.Forms.Form

    Private Sub frmPdv_AltaPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Obtiene la configuración de la carpeta program files desde variables de ambiente
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        ' A 64-bit architecture report selects the x86 Program Files variable; any other value
        ' uses the plain programfiles variable.
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If

        strMod = "0"
        bolPluAbi = False
        bolPluTie = False
        Call Inicializar_Campos()
        chkAut.Checked = False
        Call Exhibe_Plu()
        ' From here on, txtCve_TextChanged acts on key entries, because it only runs while bLoad
        ' is False.
        bLoad = False
        Call Inicializar_PluPorDia()
        Call Carga_controles()
        Call Autoriza_Opciones()
        Call Autoriza_botones()

        'resoluciones y  centrado de forma
        If mRes = 1 Then
            Dim ZResizeForm As New claseResizeForm
            ZResizeForm.ResizeForm(Me, mWidht, mHeight)
            ' mGrd is set to the grid before ResizeGrid, which takes no argument.
            mGrd = grdPlu
            ZResizeForm.ResizeGrid()
            Me.CenterToScreen()
        End If

        Dim zLogoSierra1 As New claseLogoSierra
        zLogoSierra1.clase_ExhibeLogo()
        ' Catch en caso de no encontrar la imagen solicitada
        Try
            ' The empty Catch lets loading continue with the current image if the logo can't be
            ' obtained; the icon below follows the same rule.
            Me.PicLogo.Image = zLogoSierra1.clase_picLogo1c
        Catch ex As Exception

        End Try

        ' icono de la forma y picturebox
        Try
            Me.Icon = zLogoSierra1.clase_icon
        Catch ex As Exception

        End Try

        Call Exhibe_Tipo()

        'Plataformas
        Asigna_Plataforma()

        'Autoriza ir a Enrutar
        If Mid(mVecPdv, 121, 1) = "1" Then
            ' Enabled only when character 121 of mVecPdv is "1". A shorter string makes Mid return
            ' an empty string, so the button stays disabled.
            Me.EnrutarStripButton3.Enabled = True
        Else
            Me.EnrutarStripButton3.Enabled = False
        End If

        Me.ActiveControl = txtCve

        Dim DiaHoy As DateTime
        DiaHoy = Today

        ' Según el día del DateTime
        Select Case DiaHoy.DayOfWeek
            Case DayOfWeek.Sunday
                strDia = "Domingo"
            Case DayOfWeek.Monday
                strDia = "Lunes"
            Case DayOfWeek.Tuesday
                strDia = "Martes"
            Case DayOfWeek.Wednesday
                strDia = "Miércoles"
            Case DayOfWeek.Thursday
                strDia = "Jueves"
            Case DayOfWeek.Friday
                strDia = "Viernes"
            Case DayOfWeek.Saturday
                strDia = "Sábado"
        End Select
        ' For example, on a Wednesday the label reads "Plus no autorizados para hoy Miércoles".
        chkNoHoy.Text = "Plus no autorizados para hoy " & strDia

        txtCve.Focus()

    End Sub

    Private Sub Verifica_NomL()
        Select Case chkCmbMacCan.Checked
            Case True
                txtNomL.Enabled = False
            Case False
                txtNomL.Enabled = True
        End Select
    End Sub

    Private Sub Inicializar_Forma()
        ' The wait cursor covers the reload and field resets, and is restored at the end.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        fraPrecios.Visible = True
        fraAdi.Visible = False
        btnAdi.Text = "Adicionales"
        chkAut.Checked = False
        Call Exhibe_Plu()
        Call Inicializar_Campos()
        Call Inicializar_PluPorDia()
        txtCve.Enabled = True
        txtNomL.Enabled = False
        txtNomC.Enabled = False
        fraPlat.Enabled = False
        cmbImg.Enabled = False
        btnAsigImg.Enabled = False
        chk1.Checked = False
        chk2.Checked = False
        chk3.Checked = False
        chk4.Checked = False
        chk5.Checked = False
        chk6.Checked = False
        chk7.Checked = False
        chk8.Checked = False
        chk9.Checked = False
        txtCve.Focus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = False Then
            ' Processing fires only when the length equals MaxLength exactly. For example, with a
            ' MaxLength of 6, the sixth character triggers it and shorter entries do nothing.
            If Len(txtCve.Text) = txtCve.MaxLength Then
                strCvePlu = txtCve.Text
                ' bolPluMod stays False while Proceso_Cve runs and becomes True only after it
                ' returns.
                bolPluMod = False
                chkDup.Visible = True
                Call Proceso_Cve()

                bolPluMod = True
                fraSemana.Enabled = True

                ' This runs after Proceso_Cve, so the forced checkbox state overrides whatever
                ' processing left.
                Call Valida_Cortesia()
            End If
        End If
    End Sub

    Private Sub Valida_Cortesia()
        ' A key such as "941…" checks and locks chkPagMayDeb. Other prefixes leave it as it was,
        ' so it is never unlocked here.
        If Mid(strCvePlu, 1, 3) = "941" Or Mid(strCvePlu, 1, 3) = "943" Then
            chkPagMayDeb.Checked = True
            chkPagMayDeb.Enabled = False
        End If
    End Sub

End Class
