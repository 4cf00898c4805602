' Seeds point-of-sale data. It copies each row's vector from the views vwPos and vwPlu into PdvPos
' and PdvPlu, padded to 200 characters. It inserts table rows 01 to 99 into PdvMes and registers
' the base board buttons. No method takes parameters: inputs, SQL text and results all pass
' through class fields, so each field has to be set before the call that reads it. The update
' methods call their loaders first. Validar_Version is a separate check that counts '1' characters
' in strVector.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class claActBDPdv

#Region "Declaracion de Variables"

    ''' <summary>
    ''' Each update and load method assigns this to its connection right before Open, so it must
    ''' already hold a valid connection string when they run.
    ''' </summary>
    Private _connectionString As String

#End Region

    ''' <summary>
    ''' Mid is 1-based and returns an empty string past the end of strVector, so only the first 100
    ''' characters are counted and a shorter vector just counts fewer flags.
    ''' </summary>
    Private Sub Validar_Version()

        _versionCount = 0
        For _index = 1 To 100
            If Mid(strVector, _index, 1) = "1" Then
                _versionCount = _versionCount + 1
            End If
        Next _index
        ' The count must be exactly 56. For example, 56 ones clears bolError, while 55 or 57 ones
        ' sets it.
        If _versionCount = 56 Then
            bolError = False
        Else
            bolError = True
        End If

    End Sub

    ''' <summary>
    ''' Runs the query text in strPdv on cnnBDPdv, which must already be open for ExecuteReader.
    ''' bolExiste comes back True only when at least one row is read, and any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub Leer_ColorPA()
        Try

            ' Reset first, so that a failed or empty query reports "not found" instead of keeping
            ' the previous result.
            bolExiste = False
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read() Then
                    bolExiste = True
                End If
            End If

        Catch ex As Exception
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If Not darPdv Is Nothing Then darPdv.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads vwPos through Cargar_Pos, then builds one UPDATE per row. aCve gives the PdvPos key
    ''' and aVec gives the vector written to PdvPos_Vec.
    ''' </summary>
    Private Sub Actualizar_PdvPos()

        'EVALUA ARTICULOS CON CORTURA DE TIPO VECTOR EN BASE 200
        Cargar_Pos()
        ' Cargar_Pos has already opened and closed its own connection on cnnBDPos, so this
        ' connection is separate from the one used for loading.
        cnnBDPdv.ConnectionString = _connectionString
        cnnBDPdv.Open()
        ' With an empty view the upper bound is -1 and the loop body never runs.
        For _index = 0 To davPos.Count - 1

            Try
                ' A missing column or a null key throws and leaves strPos empty, so the check
                ' below skips the row.
                strPos = davPos.Item(_index)("aCve")
            Catch ex As Exception
                strPos = ""
            End Try
            Try
                ' Pads the trimmed vector with '0' to 200 characters. For example, "101" gets 197
                ' zeros appended. A vector longer than 200 makes StrDup's count negative, which
                ' raises an ArgumentException, and a null aVec also throws. In both cases the
                ' catch writes 200 zeros instead.
                strVec = davPos.Item(_index)("aVec").TrimEnd
                strVec = strVec & StrDup(200 - (Len(strVec)), "0")
            Catch ex As Exception
                strVec = StrDup(200, "0")
            End Try
            If strPos <> "" Then
                strCta = "UPDATE PdvPos SET PdvPos_Vec = " & PreparaStr(strVec) & _
                    " WHERE PdvPos_Cve = " & PreparaStr(strPos)
                ' The UPDATE is bound to cnnBDCta and handed over in strDatos, which is assigned
                ' just before Actualiza_datos2 is called.
                dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
                strDatos = strCta
                Actualiza_datos2()
            End If

        Next
        ' Closed and disposed after the loop, so the next call has to assign the connection string
        ' again before opening.
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
    End Sub
    ''' <summary>
    ''' Fills a DataSet from vwPos and exposes its table's DefaultView in davPos for
    ''' Actualizar_PdvPos to iterate.
    ''' </summary>
    Private Sub Cargar_Pos()

        ' Errors are swallowed here. A failed query leaves davPos empty, so the caller's loop
        ' does not run on the rows of an earlier call.
        Try

            cnnBDPos.ConnectionString = _connectionString
            cnnBDPos.Open()
            ' strPos holds the query text here. The caller's loop later reuses the same field for
            ' row keys.
            strPos = "SELECT * FROM vwPos "
            dapPos.SelectCommand = New SqlClient.SqlCommand(strPos, cnnBDPos)
            dasPos = New DataSet
            dapPos.Fill(dasPos, "tabPos")
            datPos = dasPos.Tables("tabPos")
            If Not dasPos Is Nothing Then
                davPos = New DataView
                ' DefaultView replaces the empty view created on the line above. It keeps
                ' referring to the filled table after the DataSet is disposed in Finally.
                davPos = dasPos.Tables("tabPos").DefaultView
            End If

        Catch ex As Exception
            davPos = New DataView
        Finally
            dapPos.Dispose()
            dasPos.Dispose()
            cnnBDPos.Close()
            cnnBDPos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as Actualizar_PdvPos, but reads vwPlu through Cargar_Plu and writes PdvPlu_Vec
    ''' keyed by PdvPlu_Cve.
    ''' </summary>
    Private Sub Actualizar_PdvPlu()

        'EVALUA ARTICULOS CON CORTURA DE TIPO VECTOR EN BASE 200
        Cargar_Plu()
        cnnBDPdv.ConnectionString = _connectionString
        cnnBDPdv.Open()
        ' An empty davPlu, left by a failed load, gives a bound of -1 and no updates.
        For _index = 0 To davPlu.Count - 1

            Try
                strPlu = davPlu.Item(_index)("aCve")
            Catch ex As Exception
                strPlu = ""
            End Try
            Try
                ' Same 200-character padding as above. A vector that is too long or null becomes
                ' 200 zeros.
                strVec = davPlu.Item(_index)("aVec").TrimEnd
                strVec = strVec & StrDup(200 - (Len(strVec)), "0")
            Catch ex As Exception
                strVec = StrDup(200, "0")
            End Try
            ' Rows whose key could not be read are skipped instead of producing an UPDATE with an
            ' empty key.
            If strPlu <> "" Then
                strCta = "UPDATE PdvPlu SET PdvPlu_Vec = " & PreparaStr(strVec) & _
                    " WHERE PdvPlu_Cve = " & PreparaStr(strPlu)
                dapCta.UpdateCommand = New SqlClient.SqlCommand(strCta, cnnBDCta)
                strDatos = strCta
                Actualiza_datos2()
            End If

        Next
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()
    End Sub

    ''' <summary>
    ''' Mirrors Cargar_Pos for vwPlu, leaving the rows in davPlu for Actualizar_PdvPlu.
    ''' </summary>
    Private Sub Cargar_Plu()

        ' Errors are swallowed here. A failed query leaves davPlu empty, as davPos above.
        Try

            cnnBDPlu.ConnectionString = _connectionString
            cnnBDPlu.Open()
            ' strPlu carries the query text until the caller's loop overwrites it with row keys.
            strPlu = "SELECT * FROM vwPlu "
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables("tabPlu").DefaultView
            End If

        Catch ex As Exception
            davPlu = New DataView
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one PdvMes row for each table number 1 to 99. The caller must set strAlfa and strSec
    ''' beforehand because both feed every key.
    ''' </summary>
    Private Sub Crear_Tabla()

        For intMesa = 1 To 99
            ' PadLeft gives two digits for 1 to 9, and the loop never goes past 99, so the number
            ' part is always two characters. For example, strAlfa "A" with 7 gives "A07".
            strMesa = strAlfa & intMesa.ToString.PadLeft(2, CChar("0"))
            ' The full key is the section code followed by the table code. With strSec "S1" it is
            ' "S1A07".
            strCve = strSec & strMesa
            ' Each insert has its own Try, so an exception on one number skips only that row and
            ' the loop continues.
            Try
                strPdv = "INSERT INTO PdvMes " & _
                "VALUES (" & _
                PreparaStr(strCve) & "," & _
                PreparaStr("0") & "," & _
                PreparaStr(strSec) & "," & _
                PreparaStr(strMesa) & "," & _
                PreparaStr(0) & "," & _
                PreparaStr(0) & ")"
                dapPdv.InsertCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                strDatos = strPdv
                Actualiza_datos2()
            Catch ex As Exception
            End Try
        Next intMesa

    End Sub

    ''' <summary>
    ''' Adds two buttons that continue the numbering of Alta_TablerosBase: button 17 on tab 1 after
    ''' its 16, and button 25 on tab 2 after its 24.
    ''' </summary>
    Private Sub Alta_TablerosBase2()
        ' intTamLet is set here as well, so this method does not depend on the value left by
        ' Alta_TablerosBase.
        intTamLet = 4
        intTab = 1
        intBtn = 17
        strTxt = "Exhibir Teclado"
        ' Mid(CurDir, 1, 2) keeps the drive letter and colon of the current directory. For
        ' example, "D:\Apps" gives "D:", so the images resolve under that drive's root.
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\ExhibirTeclado3.png"
        Alta_TabBas()
        intTab = 2
        intBtn = 25
        strTxt = "Exhibir Tablero"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\ExhibirTablero.png"
        Alta_TabBas()
    End Sub

    ''' <summary>
    ''' Every Alta_TabBas call reads intTab, intBtn, strTxt, strImg and intTamLet from the fields,
    ''' so all of them must be set before each call. intTamLet is set once and applies to every
    ''' button below.
    ''' </summary>
    Private Sub Alta_TablerosBase()

        'TABLERO 1 TAB 1
        intTamLet = 4
        ' Tab 0 holds buttons 1 to 5.
        intTab = 0
        intBtn = 1
        strTxt = "Salir"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Amarillo.png"
        Alta_TabBas()

        'TABLERO 1 TAB 2
        intTab = 0
        intBtn = 2
        strTxt = "Arqueo de Cajeros"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Naranja1.png"
        Alta_TabBas()

        'TABLERO 1 TAB 3
        intTab = 0
        intBtn = 3
        strTxt = "Información Sistemas Cumbre"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        'TABLERO 2 TAB 1
        intTab = 0
        intBtn = 4
        strTxt = "Cerrar Aplicación"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Rojo5.png"
        Alta_TabBas()

        'TABLERO 2 TAB 2
        intTab = 0
        intBtn = 5
        strTxt = "Minimizar"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris0.png"
        Alta_TabBas()

        'TABLERO TECLADO
        intTab = 1
        ' Tab 1 holds buttons 1 to 16, numbered consecutively.
        intBtn = 1
        strTxt = "Fin de Turno"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Naranja3.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 2
        strTxt = "Reportes"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 3
        strTxt = "Cuentas Abiertas"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Verde5.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 4
        strTxt = "Cuenta Automática"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul0.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 5
        strTxt = "Ventas por Teléfono"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris0.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 6
        strTxt = "Administrador de Mesas"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul3.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 7
        strTxt = "E/S de Efectivo"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Verde1.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 8
        strTxt = "Más Opciones"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Rojo1.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 9
        strTxt = "Ocultar Teclado"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris0.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 10
        strTxt = "Transferir Mesas"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Rosa0.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 11
        strTxt = "Crédito"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Fucia.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 12
        strTxt = "Plu Agotado"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Verde4.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 13
        strTxt = "Ingresar Inventario"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul3.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 14
        strTxt = "Duplicado de Nota"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris2.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 15
        strTxt = "Liberar Concurrencia"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Morado1.png"
        Alta_TabBas()

        intTab = 1
        intBtn = 16
        strTxt = "Salir"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Amarillo.png"
        Alta_TabBas()

        'TABLERO NUMERADOR
        intTab = 2
        ' Tab 2 holds buttons 1 to 24.
        intBtn = 1
        strTxt = "Enviar"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Verde2.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 2
        ' Buttons 2 and 3 are registered with an empty caption and only a gray image.
        strTxt = ""
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris0.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 3
        strTxt = ""
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris0.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 4
        strTxt = "Reordenar"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Naranja1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 5
        strTxt = "Imprimir"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul2.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 6
        strTxt = "Más Opciones"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Amarillo5.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 7
        strTxt = "Ocultar Tablero"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris2.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 8
        strTxt = "Tablero Inicial"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 9
        strTxt = "Borrar Cantidad"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 10
        strTxt = "Total"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Rojo1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 11
        strTxt = "Efectivo"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Rosa1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 12
        strTxt = "Asignar Repartidor"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Verde5.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 13
        strTxt = "Asignar Nombre a Cuentas"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Gris1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 14
        strTxt = "Salir"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Amarillo.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 15
        ' Buttons 15 to 24 carry the digits 0 to 9 in order, so each button number is the digit
        ' plus 15. All of them share the same image.
        strTxt = "0"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 16
        strTxt = "1"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 17
        strTxt = "2"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 18
        strTxt = "3"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 19
        strTxt = "4"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 20
        strTxt = "5"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 21
        strTxt = "6"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 22
        strTxt = "7"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 23
        strTxt = "8"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

        intTab = 2
        intBtn = 24
        strTxt = "9"
        strImg = Mid(CurDir, 1, 2) & "\CumbreDocs\Pdv\Botones\Base\Azul1.png"
        Alta_TabBas()

    End Sub

End Class
