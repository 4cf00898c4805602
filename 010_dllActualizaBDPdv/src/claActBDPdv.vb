Partial Public Class claActBDPdv

    Dim cnnBDPdv As New SqlClient.SqlConnection                             'Conexión BD PDV
    Dim cnnBDImp As New SqlClient.SqlConnection                             'Conexión BD Impuestos
    Dim cnnBDSum As New SqlClient.SqlConnection                             'Conexión BD Sucursales Maestro
    Dim cnnBDCta As New SqlClient.SqlConnection                             'Conexión BD Catálogo
    Dim cnnBDPos As New SqlClient.SqlConnection                             'Conexión BD Pdvsnew
    Dim cnnBDPlu As New SqlClient.SqlConnection                             'Conexión BD Plus

    Dim dapVersion As New SqlClient.SqlDataAdapter                          'Adaptador BD
    Dim dasVersion As New DataSet                                           'DataSet BD
    Dim cmdVersion As New SqlClient.SqlCommand                              'Comando BD
    ''' <summary>
    ''' The readers are left as Nothing until a command's ExecuteReader is assigned to them.
    ''' </summary>
    Dim darVersion As SqlClient.SqlDataReader                               'DataReader BD
    Dim strVersion As String                                                'Cadena Estructura/Tabla

    Dim dapPdv As New SqlClient.SqlDataAdapter                              'Adaptador BD
    Dim cmdPdv As New SqlClient.SqlCommand                                  'Comando BD
    Dim darPdv As SqlClient.SqlDataReader                                   'DataReader BD
    Dim dasPdv As New DataSet                                               'DataSet BD
    Dim strPdv As String                                                    'Cadena Estructura/Tabla

    Dim dapImp As New SqlClient.SqlDataAdapter                              'Adaptador BD
    Dim cmdImp As New SqlClient.SqlCommand                                  'Comando BD
    Dim darImp As SqlClient.SqlDataReader                                   'DataReader BD
    Dim dasImp As New DataSet                                               'DataSet BD
    Dim davImp As New DataView                                              'DataView BD
    Dim datImp As New DataTable                                             'DataTable BD
    Dim strImp As String                                                    'Cadena Estructura/Tabla

    Dim dapPos As New SqlClient.SqlDataAdapter                              'Adaptador BD
    Dim cmdPos As New SqlClient.SqlCommand                                  'Comando BD
    Dim darPos As SqlClient.SqlDataReader                                   'DataReader BD
    Dim dasPos As New DataSet                                               'DataSet BD
    Dim davPos As New DataView                                              'DataView BD
    Dim datPos As New DataTable                                             'DataTable BD
    Dim strPos As String                                                    'Cadena Estructura/Tabla

    Dim dapPlu As New SqlClient.SqlDataAdapter                              'Adaptador BD
    Dim cmdPlu As New SqlClient.SqlCommand                                  'Comando BD
    Dim darPlu As SqlClient.SqlDataReader                                   'DataReader BD
    Dim dasPlu As New DataSet                                               'DataSet BD
    Dim davPlu As New DataView                                              'DataView BD
    Dim datPlu As New DataTable                                             'DataTable BD
    Dim strPlu As String                                                    'Cadena Estructura/Tabla

    Dim dapCta As New SqlClient.SqlDataAdapter                              'Adaptador BD
    Dim cmdCta As New SqlClient.SqlCommand                                  'Comando BD
    Dim darCta As SqlClient.SqlDataReader                                   'DataReader BD
    Dim dasCta As New DataSet                                               'DataSet BD
    Dim davCta As New DataView                                              'DataView BD
    Dim datCta As New DataTable                                             'DataTable BD
    Dim strCtaX As String                                                   'Cadena Estructura/Tabla

    Dim dapCdx As New SqlClient.SqlDataAdapter                              'Adaptador BD
    Dim strDatos As String                                                  'Rutina que se va a ejecutar
    Dim cmdDatos As New SqlClient.SqlCommand                                'Comando BD
    Dim dapDatos As New SqlClient.SqlDataAdapter                            'Adaptador BD

    Dim cmdSum As New SqlClient.SqlCommand                                  'Comando BD
    Dim strSum As String

    Dim strPF As String                                                     'Variable para Program files
    Dim strVector As String                                                 'Rutina que se va a ejecutar (lineas botones POS)
    Dim strDes As String

    Dim strCve As String
    Dim strTxt As String
    Dim strImg As String
    Dim strAlfa As String
    Dim strSec As String
    Dim strMesa As String
    Dim strVec As String
    Dim strCta As String
    Dim strNom As String
    Dim strCol As String

    ''' <summary>
    ''' Defaults to False. AutVerPdv never sets it, so what it returns is whatever the other members
    ''' left in it.
    ''' </summary>
    Dim bolError As Boolean                                                 'Se usa cuando hay un error desde la clase que llama a la DLL
    Dim bolExiste As Boolean                                                'Se usa cuando ya existe un registro en la BD
    Dim _versionCount As Integer                                            'Versión actual en BD
    Dim _index As Integer                                                   'Se usa como contador
    Dim intTab As Integer
    Dim intBtn As Integer
    Dim intNegBla As Integer
    Dim _fontSize As Integer
    Dim intNorNeg As Integer
    Dim intColBtn As Integer
    Dim intSec As Integer
    Dim intAlfa As Integer
    Dim intMesa As Integer
    Dim intTamLet As Integer
    Dim intExhTxt As Integer

    ''' <summary>
    ''' Entry point: keeps the connection string, picks the Program Files folder for this machine,
    ''' runs Verifica_Version, and returns the error flag as text. The argument is only stored here,
    ''' and nothing in this method opens a connection.
    ''' </summary>
    Public Function AutVerPdv(ByVal modstrcnnBDPdvIn As String) As String
        _connectionString = modstrcnnBDPdvIn
        ' A 64-bit process reports "AMD64". A 32-bit process on 64-bit Windows reports "x86", and
        ' Windows already points its "programfiles" to the (x86) folder. If the variable is unset,
        ' Nothing compares as an empty string, so the Else branch runs.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            ' A 64-bit process asks for "programfiles(x86)" by name, so both kinds of process end
            ' up with the same 32-bit folder. On Windows, environment variable names are not
            ' case-sensitive.
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            ' Also taken on ARM64 or any other value that is not exactly "AMD64".
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        Verifica_Version()
        ' CStr of a Boolean gives "True" or "False", so callers must compare these exact strings.
        Return CStr(bolError)
    End Function

End Class
