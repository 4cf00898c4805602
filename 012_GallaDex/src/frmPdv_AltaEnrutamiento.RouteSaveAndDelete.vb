''' <summary>
''' The routing routines frmPdv_AltaEnrutamiento calls and no piece holds: the terminal lookup, the
''' printers vector, the write of one PdvRef route and the save/delete loops over PLUs and
''' terminals, the lookup of the main and second printers, and the clearing of the fields. The
''' route key is terminal + PLU (strCveX/strClave).
''' </summary>
Partial Public Class frmPdv_AltaEnrutamiento
    Inherits System.Windows.Forms.Form

    Private intCRI As Integer
    Private strMod, strDes As String

    ''' <summary>Terminal strCvePos: bolExistePos and its name in lblPos2.</summary>
    Private Sub Leer_Pos()
        bolExistePos = False
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim cmd As New SqlCommand("SELECT PdvPos_Des FROM PdvPos WHERE PdvPos_Cve = @Cve", cnnBD)
            cmd.Parameters.AddWithValue("@Cve", If(strCvePos, ""))
            Dim obj As Object = cmd.ExecuteScalar
            If obj IsNot Nothing Then
                bolExistePos = True
                lblPos2.Text = If(IsDBNull(obj), "", CStr(obj).Trim)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ''' <summary>The main and second printers looked up as the additional ones are (Leer_Impresora): ValidaEnruta reads bolExisteImp.</summary>
    Private Sub txtImp_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtImp.TextChanged, txtImp2.TextChanged
        If bLoad OrElse Len(sender.Text) <> sender.MaxLength Then Exit Sub
        strImpX = sender.Text
        Leer_Impresora()
        bolExisteImp = bolExiste
        ErrorProv.SetError(sender, If(bolExiste, "", "No existe impresora"))
    End Sub

    ''' <summary>The five additional printers, three characters each at positions 1, 6, 11, 16 and 21 (as Ejecuta_Proceso filters them).</summary>
    Private Sub Asignar_strVecImp()
        strVecImp = StrDup(50, " ")
        Dim txts() As TextBox = {txtImpA1, txtImpA2, txtImpA3, txtImpA4, txtImpA5}
        For intJ = 0 To 4
            If txts(intJ).Text.Trim <> "" Then Mid(strVecImp, 5 * intJ + 1, 3) = txts(intJ).Text.Trim.PadLeft(3, "0"c)
        Next
    End Sub

    ''' <summary>Writes route strClave (terminal strPosX, PLU strPluX, printers strImpX/strImpCons, strSta, strVecImp), replacing it.</summary>
    Private Sub Grabar_TabRef()
        If strSta Is Nothing OrElse strSta = "" Then strSta = "1"
        If strVecImp Is Nothing Then strVecImp = StrDup(50, " ")
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim cmd As New SqlCommand("DELETE PdvRef WHERE PdvRef_Cve = @Cve; " &
                "INSERT INTO PdvRef (PdvRef_Cve, PdvRef_Pos, PdvRef_Plu, PdvRef_Imp, PdvRef_Imp2, PdvRef_Sta, PdvRef_VecImp) VALUES (@Cve, @Pos, @Plu, @Imp, @Imp2, @Sta, @VecImp)", cnnBD)
            cmd.Parameters.AddWithValue("@Cve", strClave)
            cmd.Parameters.AddWithValue("@Pos", If(strPosX, ""))
            cmd.Parameters.AddWithValue("@Plu", If(strPluX, ""))
            cmd.Parameters.AddWithValue("@Imp", If(strImpX, ""))
            cmd.Parameters.AddWithValue("@Imp2", If(strImpCons, ""))
            cmd.Parameters.AddWithValue("@Sta", strSta)
            cmd.Parameters.AddWithValue("@VecImp", strVecImp)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the routing typed: a full PLU key routes that PLU at txtPos; a prefix (1 to 4
    ''' characters, davPlus loaded by Cargar_plus) routes every PLU it matched, at txtPos or, with
    ''' "all terminals", at each selected terminal (davPos2).
    ''' </summary>
    Private Sub Grabar_plu()
        Grabar_Rutas()
    End Sub

    Private Sub Grabar_Plus()
        Grabar_Rutas()
    End Sub

    Private Sub Grabar_Rutas()
        strImpX = txtImp.Text.Trim : strImpCons = txtImp2.Text.Trim : strSta = "1"
        Asignar_strVecImp()
        Dim lstPlus As New List(Of String)
        If Len(txtPlu.Text.Trim) = 5 Then
            lstPlus.Add(txtPlu.Text.Trim)
        Else
            For intJ = 0 To davPlus.Count - 1
                lstPlus.Add(davPlus(intJ)("aCve").ToString.Trim)
            Next
        End If
        Dim lstPos As New List(Of String)
        If txtPos.Text.Trim <> "" Then
            lstPos.Add(txtPos.Text.Trim)
        ElseIf chkTodPos.Checked Then
            For intJ = 0 To davPos2.Count - 1
                lstPos.Add(davPos2(intJ)("aCve").ToString.Trim)
            Next
        End If
        For Each strP As String In lstPos
            For Each strU As String In lstPlus
                strPosX = strP : strPluX = strU : strCveX = strP & strU : strClave = strCveX
                Grabar_TabRef()
            Next
        Next
    End Sub

    ''' <summary>Deletes the routes of the PLUs starting with txtPlu in every terminal.</summary>
    Private Sub Borra_TodoEnruta()
        Borrar_Rutas("DELETE PdvRef WHERE PdvRef_Plu LIKE @Plu", Nothing)
    End Sub

    ''' <summary>Deletes the routes of the PLUs starting with txtPlu in terminal strPosX (one of the selected).</summary>
    Private Sub Borra_TodoEnrutaPosSel()
        Borrar_Rutas("DELETE PdvRef WHERE PdvRef_Plu LIKE @Plu AND PdvRef_Pos = @Pos", strPosX)
    End Sub

    ''' <summary>Deletes the routes of terminal txtPos (of the PLUs starting with txtPlu, all when it is empty).</summary>
    Private Sub Borra_TodoEnrutaUnaPos()
        Borrar_Rutas("DELETE PdvRef WHERE PdvRef_Plu LIKE @Plu AND PdvRef_Pos = @Pos", txtPos.Text.Trim)
    End Sub

    Private Sub Borrar_Rutas(ByVal strSql As String, ByVal strPos As String)
        Dim cnnBD As New SqlConnection(modstrcnnBDPdv)
        Try
            cnnBD.Open()
            Dim cmd As New SqlCommand(strSql, cnnBD)
            cmd.Parameters.AddWithValue("@Plu", txtPlu.Text.Trim & "%")
            If strPos IsNot Nothing Then cmd.Parameters.AddWithValue("@Pos", strPos)
            cmd.ExecuteNonQuery()
            strTipo = "B"
            strActividad = "Borrar enrutamiento  Pos:" & If(strPos, "todas") & "  Plu:" & txtPlu.Text.Trim
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBD.Close() : cnnBD.Dispose()
        End Try
        Exhibe_Cdx()
    End Sub

    ''' <summary>Clears the entry fields and their marks.</summary>
    Private Sub Inicializar_camposTxt()
        bLoad = True
        For Each txt As TextBox In {txtPos, txtPlu, txtImp, txtImp2, txtImpA1, txtImpA2, txtImpA3, txtImpA4, txtImpA5, txtPos1, txtPos2}
            txt.Text = ""
            ErrorProv.SetError(txt, "")
        Next
        bLoad = False
    End Sub

    ''' <summary>Back to an empty entry (after a save, a delete or "Nuevo").</summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        chkTodPos.Checked = False
        ActivarInactivar_campos(False)
    End Sub

    ''' <summary>The PLU chosen for the filter (strCvePlu) narrows the routes grid.</summary>
    Private Sub Proceso_plu()
        Procesa_grid()
    End Sub

    ''' <summary>Saving and deleting are offered only with terminal, PLU and main printer given.</summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Crear_Objetos(Me)
        MyBase.OnLoad(e)
    End Sub
End Class
