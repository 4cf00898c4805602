' Drives a two-line customer pole display over a serial port and rotates database messages on it,
' tests each database connection, and prepares and fills the local SierraDocs folder tree.
' Carga_MensajePanPre loads the message rows into dasMsg and davMsg. tmrPanPre_Tick then calls
' Exhibe_MensajePanPre every sixth tick, which walks the rows two at a time through the shared
' index intLin and passes them to ExhibirPanPre and sendCustDisp. False_tmrPanPre and
' True_tmrPanPre pause and resume that rotation. The PruebaConexion_ functions each open and close
' one shared connection and return the error text, and Actualizar_Imagenes builds local folders
' through Verifica_SierraDocs before copying server folders through the shared strF1 and strD1
' paths.
Imports DPFPShrNET
Imports DPFPDevNET
Imports DPFPEngNET
Imports DPFPGuiNET
Imports DPFPVerNET


Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmPos_MenuPrincipal
    Inherits System.Windows.Forms.Form


#Region "Declaraciones   "

  
    ''' <summary>
    ''' Writes both lines in a fixed order, each after its own control prefix, so line2 still lands
    ''' after the second prefix even when line1 is empty. Text is sent as given; nothing here pads
    ''' or cuts it to the display width.
    ''' </summary>
    Public Sub ExhibirPanPre(ByVal line1 As String, ByVal line2 As String)

        'Line 1 
        'Position to beginning of line 1 
        Dim Tx As String
        Tx = Chr(11) & Chr(24)
        sendCustDisp(Tx)
        sendCustDisp(line1)

        'Line 2 
        'Position to beginning of line 2 
        Tx = Chr(11) & Chr(10) & Chr(13) & Chr(24)
        sendCustDisp(Tx)
        sendCustDisp(line2)

    End Sub

    ''' <summary>
    ''' Takes Object and converts it with CStr, so numbers can be passed directly. Every exception
    ''' is swallowed, including a closed port or a failed conversion, so callers get no sign that
    ''' the display missed text.
    ''' </summary>
    Public Sub sendCustDisp(ByVal text As Object)
        Try
            ' Send the contents of the text box 
            mySerialPort.Write(CStr(text))
        Catch ex As Exception
            ' Ignore any errors on the send 
        End Try
    End Sub

    Private Sub PicSierra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSierra.Click

        ' The display is only reconnected when mPanPre is positive; with zero or below, the click
        ' does nothing.
        If mPanPre > 0 Then
         Conectar_PanPre()
        End If

      

    End Sub
    ''' <summary>
    ''' Reloads the rotating messages. The dataset is cleared first so rows from an earlier load
    ''' don't pile up in tabMsg. Any failure in the open, query or fill is swallowed, and davMsg is
    ''' then not reassigned.
    ''' </summary>
    Private Sub Carga_MensajePanPre()
        Try
            dasMsg.Clear()
            cnnBDMsg.ConnectionString = modstrcnnBDPdv
            cnnBDMsg.Open()
            ' The filter value goes through PreparaStr before it is concatenated into the SQL, so
            ' the query selects rows whose aPos matches the prepared form of 99.
            strMsg = "SELECT * FROM vwMsg " & _
                  "WHERE aPos = " & _
            PreparaStr("99")
            dapMsg.SelectCommand = _
           New SqlClient.SqlCommand(strMsg, cnnBDMsg)
            dapMsg.Fill(dasMsg, "tabMsg")
            If dasMsg IsNot Nothing Then
                davMsg = dasMsg.Tables("tabMsg").DefaultView
            End If
        Catch ex As Exception

        Finally
            ' The adapter and connection are disposed on every call, whether it succeeds or fails.
            ' The next load sets the connection string and a new SelectCommand again before use.
            dapMsg.Dispose()
            cnnBDMsg.Close()
            cnnBDMsg.Dispose()
        End Try
    End Sub
    Private Sub tmrPanPre_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPanPre.Tick

        ' intK counts ticks between refreshes. It reaches 6 on the sixth tick, the message pair
        ' changes, and intK goes back to 0, so each pair stays for six timer intervals.
        intK = intK + 1
        If intK > 5 Then
            Exhibe_MensajePanPre()
            intK = 0
        End If

    End Sub
    ''' <summary>
    ''' Shows the rows at intLin and intLin+1, then advances intLin by two and wraps to 0 past the
    ''' last row; davMsg must already be set by Carga_MensajePanPre. With five rows the screens are
    ''' rows 0 and 1, then 2 and 3, then row 4 with a blank second line, then back to 0. With no
    ''' rows both lines are blank and intLin stays 0.
    ''' </summary>
    Private Sub Exhibe_MensajePanPre()
        If intLin <= davMsg.Count - 1 Then
            Try
                ' If the row lookup throws, dr1 keeps the row read before, so the Trim that
                ' follows uses that earlier row.
                dr1 = dasMsg.Tables("tabMsg").Rows(intLin)
            Catch ex As Exception

            End Try

            Try
                ' Trim is late-bound on the column value, so a DBNull aDes or a missing column
                ' throws here; that blanks the line instead of stopping the rotation.
                strLinea1 = dr1.Item("aDes").Trim
            Catch ex As Exception
                strLinea1 = ""
            End Try
        Else
            strLinea1 = ""
        End If

        If intLin + 1 <= davMsg.Count - 1 Then
            Try
                dr1 = dasMsg.Tables("tabMsg").Rows(intLin + 1)
            Catch ex As Exception

            End Try

            Try
                strLinea2 = dr1.Item("aDes").Trim
            Catch ex As Exception
                strLinea2 = ""
            End Try
        Else
            strLinea2 = ""
        End If

        ExhibirPanPre(strLinea1, strLinea2)

        intLin = intLin + 2
        ' The wrap is checked after the step, so the next tick starts in range. If a reload
        ' shrinks the table, the range checks at the start of the method still blank any line past
        ' the end.
        If intLin > davMsg.Count - 1 Then
            intLin = 0
        End If
    End Sub
    ''' <summary>
    ''' Stops the rotation only when mPanPre is positive and mBolPanPre is True; in any other case
    ''' the timer is left as it is.
    ''' </summary>
    Private Sub False_tmrPanPre()
        If mPanPre > 0 Then
            If mBolPanPre = True Then
                Me.tmrPanPre.Enabled = False

            End If

        End If

    End Sub
    ''' <summary>
    ''' Uses the same conditions as False_tmrPanPre, so the two always act on the same cases.
    ''' </summary>
    Private Sub True_tmrPanPre()

        ' Because both flags are checked again here, a timer stopped elsewhere stays stopped
        ' whenever either flag is off.
        If mPanPre > 0 Then
            If mBolPanPre = True Then
                Me.tmrPanPre.Enabled = True

            End If

        End If

    End Sub

    Private Sub Definir_ResolucionPantalla()

        ' Only the primary monitor is read, so on multi-monitor setups mAlto and mAncho hold that
        ' screen's height and width in pixels.
        sizPantalla = SystemInformation.PrimaryMonitorSize
        mAlto = sizPantalla.Height
        mAncho = sizPantalla.Width
    End Sub

    Private Sub Verifica_SierraDocs()

        ' Mid(CurDir(), 1, 2) keeps the drive of the current directory, so D:\Apps\Pos gives D:
        ' and the tree is built at that drive's root; this assumes a drive-letter path. Parents
        ' are created before children, and a failed create is ignored so the remaining folders are
        ' still tried.
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

     
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Cuadrados"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Especiales"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

      
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Planos"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

      
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones\Redondos"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

        
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Alimentos"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Bebidas"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Cervezas"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Cigarros"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

      
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Insumos"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

      
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Licores"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Postres"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Varios"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes\Vinos"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If

       
        strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Logo"
        If System.IO.Directory.Exists(strPath) = False Then
            Try
                System.IO.Directory.CreateDirectory(strPath)
            Catch ex As Exception

            End Try
        End If


   

    End Sub
    ''' <summary>
    ''' Tests the Pdv database. If cnnBDPdv is already open it returns an empty string and leaves
    ''' the connection alone. Otherwise it puts the server and database name in strConexion, calls
    ''' Exhibe_Conexion, then opens the connection. An empty string means success; any other value
    ''' is the exception message, so a login failure returns that error's text.
    ''' </summary>
    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "",
         Optional ByVal Password As String = "",
         Optional ByVal DataSource As String = "") As String


        If cnnBDPdv.State <> ConnectionState.Open Then
            strConexion = modSvrSql & "  " & modstrBDPdv
            Exhibe_Conexion()
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                PruebaConexion_BDPdv = ""
            Catch ex As Exception
                PruebaConexion_BDPdv = ex.Message
            Finally
                ' Runs after both success and failure, so the connection is closed and disposed by
                ' the test and must be opened again before any later use.
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        Else
            PruebaConexion_BDPdv = ""
        End If

    End Function
    ''' <summary>
    ''' The same test for cnnBDVip, except that strConexion joins mSvrRec and the database name with
    ''' one space instead of two.
    ''' </summary>
    Public Function PruebaConexion_BDVip(Optional ByVal UserName As String = "",
      Optional ByVal Password As String = "",
      Optional ByVal DataSource As String = "") As String


        If cnnBDVip.State <> ConnectionState.Open Then
            strConexion = mSvrRec & " " & modstrBDVip
            Exhibe_Conexion()
            Try
                cnnBDVip.ConnectionString = modstrcnnBDVip
                cnnBDVip.Open()
                PruebaConexion_BDVip = ""
            Catch ex As Exception
                PruebaConexion_BDVip = ex.Message
            Finally
                cnnBDVip.Close()
                cnnBDVip.Dispose()
            End Try
        Else
            PruebaConexion_BDVip = ""
        End If

    End Function
    ''' <summary>
    ''' The same open-then-close test for cnnBDCer, showing mSvrCer and modstrBDCer; an empty result
    ''' means the open succeeded.
    ''' </summary>
    Public Function PruebaConexion_BDCer(Optional ByVal UserName As String = "",
     Optional ByVal Password As String = "",
     Optional ByVal DataSource As String = "") As String


        If cnnBDCer.State <> ConnectionState.Open Then
            strConexion = mSvrCer & "  " & modstrBDCer
            Exhibe_Conexion()
            Try
                cnnBDCer.ConnectionString = modstrcnnBDCer
                cnnBDCer.Open()
                PruebaConexion_BDCer = ""
            Catch ex As Exception
                PruebaConexion_BDCer = ex.Message
            Finally
                cnnBDCer.Close()
                cnnBDCer.Dispose()
            End Try
        Else
            PruebaConexion_BDCer = ""
        End If

    End Function
    ''' <summary>
    ''' The same test for cnnBDRfc using mSvrRfc and modstrBDRfc; an already open connection is
    ''' reported as success without being touched.
    ''' </summary>
    Public Function PruebaConexion_BDRfc(Optional ByVal UserName As String = "",
    Optional ByVal Password As String = "",
    Optional ByVal DataSource As String = "") As String


        If cnnBDRfc.State <> ConnectionState.Open Then
            strConexion = mSvrRfc & "  " & modstrBDRfc
            Exhibe_Conexion()
            Try
                cnnBDRfc.ConnectionString = modstrcnnBDRfc
                cnnBDRfc.Open()
                PruebaConexion_BDRfc = ""
            Catch ex As Exception
                PruebaConexion_BDRfc = ex.Message
            Finally
                cnnBDRfc.Close()
                cnnBDRfc.Dispose()
            End Try
        Else
            PruebaConexion_BDRfc = ""
        End If

    End Function
    ''' <summary>
    ''' The same test for cnnBDCxc using mSvrCxc and modstrBDCxc; on failure the returned text is
    ''' the exception message.
    ''' </summary>
    Public Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "",
   Optional ByVal Password As String = "",
   Optional ByVal DataSource As String = "") As String


        If cnnBDCxc.State <> ConnectionState.Open Then
            strConexion = mSvrCxc & "  " & modstrBDCxc
            Exhibe_Conexion()
            Try
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                PruebaConexion_BDCxc = ""
            Catch ex As Exception
                PruebaConexion_BDCxc = ex.Message
            Finally
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
            End Try
        Else
            PruebaConexion_BDCxc = ""
        End If

    End Function
    ''' <summary>
    ''' The same test for cnnBDOpe using mSvrOpe and modstrBDOpe; the connection ends closed and
    ''' disposed whenever it was not already open.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "",
 Optional ByVal Password As String = "",
 Optional ByVal DataSource As String = "") As String


        If cnnBDOpe.State <> ConnectionState.Open Then
            strConexion = mSvrOpe & "  " & modstrBDOpe
            Exhibe_Conexion()
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                PruebaConexion_BDOpe = ""
            Catch ex As Exception
                PruebaConexion_BDOpe = ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            PruebaConexion_BDOpe = ""
        End If

    End Function
    ''' <summary>
    ''' The same test for cnnBDWeb using mSvrWeb and modstrBDWeb.
    ''' </summary>
    Public Function PruebaConexion_BDWeb(Optional ByVal UserName As String = "",
        Optional ByVal Password As String = "",
        Optional ByVal DataSource As String = "") As String


        If cnnBDWeb.State <> ConnectionState.Open Then
            strConexion = mSvrWeb & "  " & modstrBDWeb
            Exhibe_Conexion()
            Try
                cnnBDWeb.ConnectionString = modstrcnnBDWeb
                cnnBDWeb.Open()
                PruebaConexion_BDWeb = ""
            Catch ex As Exception
                PruebaConexion_BDWeb = ex.Message
            Finally
                cnnBDWeb.Close()
                cnnBDWeb.Dispose()
            End Try
        Else
            PruebaConexion_BDWeb = ""
        End If

    End Function
    ''' <summary>
    ''' The same test for cnnBDCxp using mSvrCxp and modstrBDCxp.
    ''' </summary>
    Public Function PruebaConexion_BDCxp(Optional ByVal UserName As String = "",
       Optional ByVal Password As String = "",
       Optional ByVal DataSource As String = "") As String


        If cnnBDCxp.State <> ConnectionState.Open Then
            strConexion = mSvrCxp & "  " & modstrBDCxp
            Exhibe_Conexion()
            Try
                cnnBDCxp.ConnectionString = modstrcnnBDCxp
                cnnBDCxp.Open()
                PruebaConexion_BDCxp = ""
            Catch ex As Exception
                PruebaConexion_BDCxp = ex.Message
            Finally
                cnnBDCxp.Close()
                cnnBDCxp.Dispose()
            End Try
        Else
            PruebaConexion_BDCxp = ""
        End If

    End Function
    ''' <summary>
    ''' The same test for cnnBDCnt using mSvrCnt and modstrBDCnt.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "",
        Optional ByVal Password As String = "",
        Optional ByVal DataSource As String = "") As String


        If cnnBDCnt.State <> ConnectionState.Open Then
            strConexion = mSvrCnt & "  " & modstrBDCnt
            Exhibe_Conexion()
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                PruebaConexion_BDCnt = ""
            Catch ex As Exception
                PruebaConexion_BDCnt = ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            PruebaConexion_BDCnt = ""
        End If

    End Function
    ''' <summary>
    ''' Refreshes local images from the server after Verifica_SierraDocs has run. Each block sets
    ''' the shared strF1 (the source under \\strSvr\c\SierraDocs\Pdv) and strD1 (the local
    ''' destination under Botones2, Imagenes2 or Logo2, with strA appended), then calls
    ''' Copia_archivos, which reads those two fields. Both must be set before each call, or the
    ''' previous folder's paths are used again.
    ''' </summary>
    Private Sub Actualizar_Imagenes()

        Verifica_SierraDocs()
        ' With strSvr = SRV and the program running from D:, the source is
        ' \\SRV\c\SierraDocs\Pdv\Botones\Cuadrados\ and the destination is
        ' D:\SierraDocs\Pdv\Botones2\Cuadrados\ followed by strA.
        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Botones\Cuadrados\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones2\Cuadrados\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Botones\Especiales\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones2\Especiales\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Botones\Planos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones2\Planos\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Botones\Redondos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones2\Redondos\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Botones\BotonesTitulos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones2\BotonesTitulos\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Botones\Base\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones2\Base\" & strA
        Copia_archivos()

        ' BaseSistema is copied as its own pair after Base, into the matching subfolder under
        ' Botones2\Base.
        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Botones\Base\BaseSistema\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Botones2\Base\BaseSistema\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Alimentos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Alimentos\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Bebidas\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Bebidas\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Cervezas\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Cervezas\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Cigarros\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Cigarros\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Insumos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Insumos\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Licores\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Licores\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Postres\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Postres\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Varios\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Varios\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Vinos\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Vinos\" & strA
        Copia_archivos()

        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Imagenes\Logo\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Imagenes2\Logo\" & strA
        Copia_archivos()

        ' The logo folder directly under Pdv goes to Logo2, separately from the Imagenes\Logo copy
        ' above.
        strF1 = "\\" & strSvr & "\c\SierraDocs\Pdv\Logo\"
        strD1 = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdv\Logo2\" & strA
        Copia_archivos()

     
    End Sub
#End Region


End Class
