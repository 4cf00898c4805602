' Helpers of the branch-sales form: Exhibe_Suc fills davLoc from vwSuc and binds it to grdLoc, the
' view the other pieces then zero, fill and report. The rest write report lines to file number 1,
' show a file in the utilities' notepad, prepare the progress bar and test the point-of-sale
' database.
Partial Public Class frmPdv_CalcularVtaSuc
    Inherits System.Windows.Forms.Form

    ' From its twin in frmPdv_ActualizarPrecios.PluAndBoardReads.vb.
    Private Sub Exhibe_Suc()
        Try
            cnnBDLoc.ConnectionString = modstrcnnBDPdv
            cnnBDLoc.Open()
            strLoc = "SELECT * FROM vwSuc "
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDLoc)
            dasLoc = New DataSet
            dapLoc.Fill(dasLoc, "tabLoc")
            datLoc = dasLoc.Tables("tabLoc")
            If (Not dasLoc Is Nothing) Then
                davLoc = New DataView
                davLoc = dasLoc.Tables("tabLoc").DefaultView
                grdLoc.DataSource = davLoc
            End If
        Catch ex As Exception

        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
        ' Counts the view rather than the table, so lblReg matches what grdLoc shows.
        lblReg.Text = davLoc.Count.ToString
    End Sub

    ' From its twin in frmPdv_ActualizarPrecios.HelpersAndPermissions.vb.
    Private Sub Actualizar_Linea()
        Try
            ' File number 1 must already be open; PrintLine still ends the line even when Print
            ' fails.
            Print(1, strLinea)
        Catch ex As Exception
        End Try
        PrintLine(1)
    End Sub

    ' From its twin in frmPdv_ActualizarPrecios.PricePushProcess.vb.
    Private Sub Exhibe_Errores()
        Try
            proLoc = New Process()
            proLoc.StartInfo.FileName = strPF & strDirUti & "\Utilerias de Base de Datos SQL\notepad.exe"
            proLoc.StartInfo.Arguments = strArch
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proLoc.Start()
            ' The form waits here until notepad is closed.
            proLoc.WaitForExit()
            proLoc.Close()
        Catch ex As Exception
        End Try
    End Sub

    ' From its twin in frmPdv_ActualizarPrecios.HelpersAndPermissions.vb.
    Private Sub Parametros_ProgressBar()
        PBar.Visible = True
        PBar.Minimum = 0
        PBar.Maximum = intMax
        ' With Step 1 each step moves the bar one unit, so intMax steps fill it.
        PBar.Value = 0
        PBar.Step = 1
    End Sub


    ' From its twin in frmPdv_MenuPrincipal.ConnectionTestsAndDailyClose.vb.
    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Cleared first and set to "1" only once Open succeeds, so a failed test leaves "0" beside
        ' the returned message.
        Mid(mVecCnx, 1, 1) = "0"
        If cnnBDPdv.State <> ConnectionState.Open Then
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                Mid(mVecCnx, 1, 1) = "1"
                Return ""
            Catch c As Exception
                Return c.Message
            Finally
                ' Finally runs after either Return, so the test never leaves the connection open.
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        End If
        Return ""
    End Function

End Class
