' Sets up a point-of-sale terminal form on load and runs the lookup of a terminal key typed into
' txtCve. Load runs label, field, grid and control setup before bLoad is set to False, and
' TextChanged ignores edits while bLoad is True. KeyPress lets only digits and control keys
' through. KeyDown pads the key with leading zeros on Enter or Down. When the text reaches
' MaxLength, TextChanged calls Leer_Pos, which sets bolExistePos: a known terminal locks the key
' and opens the fields for editing, while "00" or an unknown key clears the box and shows an
' error.
#Region " Imports "

Imports System.Data.SqlClient

#End Region

Partial Public Class frmPdv_AltaEstPre
    Inherits System.Windows.Forms.Form

    Private Sub frmPdv_AltaEstPre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cargar_Label()
        Me.Inicializar_Campos()

        ' Expone el estado de la grid...
        Call Exhibe_grid()

        ' Cleared only after setup, so text written while initializing does not start a lookup in
        ' txtCve_TextChanged.
        Me.bLoad = False

        Me.Carga_controles()
        Me.Autoriza_Opciones()
        Call Autoriza_botones()

        Dim oAppRes As claseResizeForm
        ' Resizing and centering happen only when mRes is 1; mGrd is pointed at grdPos just before
        ' ResizeGrid runs.
        If mRes = 1 Then
            oAppRes = New claseResizeForm
            oAppRes.ResizeForm(Me, Module1.mWidht, Module1.mHeight)
            mGrd = Me.grdPos
            oAppRes.ResizeGrid()

            ' Poner el formulario en el centro
            Me.CenterToScreen()

        End If

        Dim oAppLogo As claseLogoSierra
        oAppLogo = New claseLogoSierra
        oAppLogo.clase_ExhibeLogo()
        ' Logo and icon each sit in their own Try, so a failure with one leaves the other and the
        ' rest of the form unaffected.
        Try
            Me.PicLogo.Image = oAppLogo.clase_picLogo1c

        Catch ex As Exception

        End Try

        Try
            Me.Icon = oAppLogo.clase_icon

        Catch ex As Exception

        End Try

        Me.txtCve.Focus()

    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If Me.bLoad Then Exit Sub

        ' A partial key does nothing; only a full-length key is looked up.
        If Len(Me.txtCve.Text) = Me.txtCve.MaxLength Then
            Me.strCvePos = Me.txtCve.Text

            ' Lee el Punto de Venta para ver si ya esta dado de alta... 
            Call Leer_Pos()

            If Me.strCvePos = "00" Then
                Beep()
                Me.ErrorProv.SetError(Me.txtCve, "Terminal POS " & Me.strCvePos & " inválida...")
                Me.txtCve.Text = ""
                Me.txtCve.Focus()
            Else

                If Me.bolExistePos Then
                    Me.BorrarToolStripButton.Enabled = True
                    Me.chkDup.Visible = True
                Else
                    Me.BorrarToolStripButton.Enabled = False
                    Me.chkDup.Visible = False
                    Beep()
                    Me.ErrorProv.SetError(Me.txtCve, "La terminal " & Me.strCvePos & " no existe...")
                    Me.txtCve.Text = ""
                    Me.txtCve.Focus()
                    ' Leaving here keeps Guardar disabled and the key box editable, so another
                    ' terminal can be typed.
                    Exit Sub
                End If

                ' Activa los botones ...
                Me.GuardarToolStripButton.Enabled = True

                ' Desactiva la clave
                Me.txtCve.Enabled = False

                ' Activa la forma para que se pueda editar la informacion 
                Call Me.ActivarInactivar_Campos(True)
            End If

        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtCve.Text) <> 0 Then
                ' Pads to two characters, for example "5" becomes "05" (StrDup(1, "0")), while
                ' "07" gets StrDup(0) and stays the same.
                Me.txtCve.Text = StrDup(2 - Len(Me.txtCve.Text), "0") & Me.txtCve.Text
            Else
                Me.txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed so they add nothing to the key.
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                ' Revisa si es número
            Else ' de lo contrario
                e.Handled = True
            End If
        End If
    End Sub

End Class
