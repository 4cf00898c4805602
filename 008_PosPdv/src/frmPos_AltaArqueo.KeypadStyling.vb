' Styles one keypad button, intB3(intBtn), from values shared at form level, and checks whether
' PLU key 91102 exists in the point-of-sale database. The button's background comes from strAdj,
' which is either an image path or a colour name; its text colour, weight, size and caption come
' from intNegBla, intNorNeg, intTamLet and intExhTxt. Colour names are resolved through Leer_Color
' by selecting them in cmbWebColor, so BindWebColors must fill that combo first. Editing txtCve
' copies its text into strCve before calling Asignar_txtCve.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports AxAcroPDFLib
Partial Public Class frmPos_AltaArqueo
    Inherits System.Windows.Forms.Form

#Region "variables de bd"
    Dim cnnBDPlu As SqlConnection
    Dim dapPlu As SqlDataAdapter
    Dim cmdPlu As SqlCommand
    Dim darPlu As SqlDataReader
    Dim strPlux As String
    Dim strCve As String
    Dim bolExiste As Boolean
#End Region

#Region "Meotod para asignar a un boton su propiedades de la pantalla teclado"
    Private Sub Asignar_BotonPanTeclado()
        Try
            ' The old image is detached and then disposed before a new one is loaded. Each step
            ' has its own Try, so a failure in one step does not stop the steps after it.
            Dim imgAnt As Image = intB3(intBtn).BackgroundImage
            intB3(intBtn).BackgroundImage = Nothing
            If imgAnt IsNot Nothing Then imgAnt.Dispose()
        Catch ex As Exception
        End Try
        Try
            intB3(intBtn).BackColor = Nothing
        Catch ex As Exception
        End Try
        Try
            ' Only values starting with a drive letter and ":\" are loaded as image files; anything
            ' else is taken as a colour name and read through Leer_Color.
            If Mid(strAdj, 2, 2) <> ":\" Then
                Try
                    intB3(intBtn).BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                strImgX = strAdj
                Leer_Color()
                Try
                    intB3(intBtn).BackColor = strColor
                Catch ex As Exception
                End Try
            Else
                Try
                    intB3(intBtn).BackgroundImage = Image.FromFile(strAdj)
                Catch ex As Exception
                End Try
            End If
            Try
                ' Values other than 0 or 1 leave the current text colour as it is.
                Select Case intNegBla
                    Case 0
                        intB3(intBtn).ForeColor = Color.Black
                    Case 1
                        intB3(intBtn).ForeColor = Color.White
                End Select
            Catch ex As Exception
            End Try

            ' The font is six points larger than intTamLet, so a value of 10 gives 16.
            intTam = intTamLet + 6
            Try
                Select Case intNorNeg
                    Case 0
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Regular)
                    Case 1
                        intB3(intBtn).Font = New Font(mFuente, intTam, FontStyle.Bold)
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' A value of 1 blanks the caption so only the image or colour shows; other values leave
        ' the text unchanged.
        Select Case intExhTxt
            Case 0
                Try
                    intB3(intBtn).Text = strTxt
                Catch ex As Exception
                End Try
            Case 1
                Try
                    intB3(intBtn).Text = ""
                Catch ex As Exception
                End Try
        End Select
    End Sub
#End Region
    Private Sub Combo_Colores()
        BindWebColors()
    End Sub

#Region "color web"
    Private Sub BindWebColors()
        Dim colorNames As String()
        cmbWebColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbWebColor.ItemHeight = 20
        ' Every KnownColor name can be resolved by Color.FromName in Leer_Color.
        colorNames = [Enum].GetNames(GetType(KnownColor))
        cmbWebColor.Items.AddRange(colorNames)
        cmbWebColor.Sorted = True

    End Sub

    Private Sub cmbWebColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbWebColor.DrawItem

    End Sub

#End Region

    Private Sub Leer_Color()
        ' With no name given, strColor is cleared, which leaves the button's BackColor empty.
        If strImgX = Nothing Then
            strColor = Nothing
        Else
            Try
                ' Selection succeeds only when the name matches an entry in cmbWebColor.
                cmbWebColor.SelectedItem = strImgX
            Catch ex As Exception
            End Try
            Try
                ' When nothing is selected, the index is -1 and the lookup throws, so strColor
                ' falls back to Nothing.
                strColor = Color.FromName(CStr(cmbWebColor.Items(cmbWebColor.SelectedIndex)))
            Catch ex As Exception
                strColor = Nothing
            End Try
        End If
    End Sub

#Region "Validar Plu para reportar"
    Private Sub Leer_Plu91102()
        Try
            bolExiste = False
            ' The Finally block disposes cnnBDPlu and dapPlu, so both must hold fresh objects
            ' before each call.
            cnnBDPlu.ConnectionString = modstrcnnBDPdv
            cnnBDPlu.Open()
            strPlux = "SELECT * FROM PdvPlu WHERE PdvPlu_Cve = " & PreparaStr("91102")
            cmdPlu = New SqlCommand(strPlux, cnnBDPlu)
            dapPlu.SelectCommand = New SqlCommand(strPlux, cnnBDPlu)
            darPlu = cmdPlu.ExecuteReader
            ' bolExiste becomes True only when at least one matching row is actually read.
            If darPlu.HasRows Then
                If darPlu.Read Then
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPlu IsNot Nothing Then cmdPlu.Dispose()
            If dapPlu IsNot Nothing Then dapPlu.Dispose()
            If darPlu IsNot Nothing Then darPlu.Close()
            If cnnBDPlu IsNot Nothing Then
                cnnBDPlu.Close()
                cnnBDPlu.Dispose()
            End If
        End Try
    End Sub
#End Region


#Region "txt cve"
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCve.TextChanged
        Try
            strCve = txtCve.Text
            Asignar_txtCve()
        Catch ex As Exception
        End Try
    End Sub
#End Region


End Class
