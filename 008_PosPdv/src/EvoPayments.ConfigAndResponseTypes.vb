''' <summary>
''' Holds EvoPayments settings, transaction results and pinpad replies as plain mutable objects:
''' each class pairs private backing fields with public read/write properties that store and return
''' values unchanged. None of the classes has logic, validation, conversion or constructors, so
''' every field starts at its language default, which is Nothing for strings and zero for Integer,
''' Long and Decimal. The three classes do not reference one another and share no state, and no
''' order of calls is required. Filling one object never updates another, even where two of them
''' have similarly named members.
''' </summary>
Public Class EvoPaymentsConfiguracion
#Region "Atributos"
    ''' <summary>
    ''' All settings except TunnelTimeout, CvmLimit and Debug are stored as String, so any numeric
    ''' or address value must be parsed and checked by whoever reads it; nothing here rejects empty,
    ''' malformed or Nothing input.
    ''' </summary>
    Private _POS As String
    ''' <summary>
    ''' IP and Puerto form one address pair and IP_2 and Puerto_2 form a second, independent pair;
    ''' setting one pair leaves the other untouched and nothing here chooses between them.
    ''' </summary>
    Private _IP As String
    Private _Puerto As String
    ''' <summary>
    ''' Timeout is text while TunnelTimeout is an Integer; they are separate fields with separate
    ''' defaults (Nothing and 0), and no unit is defined in this class for either.
    ''' </summary>
    Private _Timeout As String
    ''' <summary>
    ''' Llave is kept and returned exactly as assigned; the class applies no masking or
    ''' transformation to it.
    ''' </summary>
    Private _Llave As String
    ''' <summary>
    ''' The Pesos and Dolares fields come in parallel pairs, one Negocio and one Terminal value per
    ''' currency; selecting the pair that matches a transaction is left entirely to the code reading
    ''' them.
    ''' </summary>
    Private _NegocioPesos As String
    Private _NegocioDolares As String
    Private _TerminalPesos As String
    Private _TerminalDolares As String
    ''' <summary>
    ''' SocketIP and SocketPort, HTTPAddress and HTTPPort are two more independent host/port pairs,
    ''' stored as text just like IP and Puerto.
    ''' </summary>
    Private _SocketIP As String
    Private _SocketPort As String
    Private _HTTPAddress As String
    Private _HTTPPort As String
    Private _TerminalCOM As String
    ''' <summary>
    ''' Cashback is stored as String rather than a number, unlike CvmLimit, so comparisons or
    ''' arithmetic on it need an explicit conversion first.
    ''' </summary>
    Private _Cashback As String
    Private _PuertoUpdate As String
    Private _Usuario As String
    ''' <summary>
    ''' Contraseña is held in the same plain way as Usuario, with no encoding applied in this class.
    ''' </summary>
    Private _Contraseña As String
    Private _IP_2 As String
    Private _Puerto_2 As String
    ''' <summary>
    ''' This field backs the property named Response, not one named stringResponse, so look for
    ''' Response when tracing where it is read or written.
    ''' </summary>
    Private _stringResponse As String
    Private _Trama As String
    ''' <summary>
    ''' TunnelTimeout defaults to 0 when never assigned, and nothing here prevents zero or negative
    ''' values.
    ''' </summary>
    Private _TunnelTimeout As Integer
    ''' <summary>
    ''' CvmLimit is a Decimal that reads 0 until set, so an unconfigured object cannot be told apart
    ''' from one explicitly set to zero.
    ''' </summary>
    Private _CvmLimit As Decimal
    ''' <summary>
    ''' Debug is declared as Decimal, not Boolean, so any value, including fractions, can be stored;
    ''' its default is 0.
    ''' </summary>
    Private _Debug As Decimal
    Private _CtlsLabel As String
    ''' <summary>
    ''' FirmaChip, FirmaCtls and FirmaNormal are three independent text settings with no
    ''' relationship enforced between them.
    ''' </summary>
    Private _FirmaChip As String
    Private _FirmaCtls As String
    Private _FirmaNormal As String
#End Region
#Region "Propiedades"
    ''' <summary>
    ''' Every property in this region is a direct pass-through: the getter returns the field and the
    ''' setter stores the value as given, including Nothing or an empty string.
    ''' </summary>
    Public Property POS() As String
        Get
            Return _POS
        End Get
        Set(ByVal value As String)
            _POS = value
        End Set
    End Property
    Public Property IP() As String
        Get
            Return _IP
        End Get
        Set(ByVal value As String)
            _IP = value
        End Set
    End Property
    Public Property Puerto() As String
        Get
            Return _Puerto
        End Get
        Set(ByVal value As String)
            _Puerto = value
        End Set
    End Property
    Public Property Timeout() As String
        Get
            Return _Timeout
        End Get
        Set(ByVal value As String)
            _Timeout = value
        End Set
    End Property
    Public Property Llave() As String
        Get
            Return _Llave
        End Get
        Set(ByVal value As String)
            _Llave = value
        End Set
    End Property
    Public Property NegocioPesos() As String
        Get
            Return _NegocioPesos
        End Get
        Set(ByVal value As String)
            _NegocioPesos = value
        End Set
    End Property
    Public Property NegocioDolares() As String
        Get
            Return _NegocioDolares
        End Get
        Set(ByVal value As String)
            _NegocioDolares = value
        End Set
    End Property
    Public Property TerminalPesos() As String
        Get
            Return _TerminalPesos
        End Get
        Set(ByVal value As String)
            _TerminalPesos = value
        End Set
    End Property
    Public Property TerminalDolares() As String
        Get
            Return _TerminalDolares
        End Get
        Set(ByVal value As String)
            _TerminalDolares = value
        End Set
    End Property
    Public Property SocketIP() As String
        Get
            Return _SocketIP
        End Get
        Set(ByVal value As String)
            _SocketIP = value
        End Set
    End Property
    Public Property SocketPort() As String
        Get
            Return _SocketPort
        End Get
        Set(ByVal value As String)
            _SocketPort = value
        End Set
    End Property
    ''' <summary>
    ''' The public names HTTP_Address and HTTP_Port carry an underscore that their backing fields
    ''' _HTTPAddress and _HTTPPort lack; renaming one side does not rename the other.
    ''' </summary>
    Public Property HTTP_Address() As String
        Get
            Return _HTTPAddress
        End Get
        Set(ByVal value As String)
            _HTTPAddress = value
        End Set
    End Property
    Public Property HTTP_Port() As String
        Get
            Return _HTTPPort
        End Get
        Set(ByVal value As String)
            _HTTPPort = value
        End Set
    End Property
    Public Property TerminalCOM() As String
        Get
            Return _TerminalCOM
        End Get
        Set(ByVal value As String)
            _TerminalCOM = value
        End Set
    End Property
    Public Property Cashback() As String
        Get
            Return _Cashback
        End Get
        Set(ByVal value As String)
            _Cashback = value
        End Set
    End Property
    ''' <summary>
    ''' Puerto_Update is backed by _PuertoUpdate, another case where the property and field names
    ''' differ.
    ''' </summary>
    Public Property Puerto_Update() As String
        Get
            Return _PuertoUpdate
        End Get
        Set(ByVal value As String)
            _PuertoUpdate = value
        End Set
    End Property
    Public Property Usuario() As String
        Get
            Return _Usuario
        End Get
        Set(ByVal value As String)
            _Usuario = value
        End Set
    End Property
    Public Property Contraseña() As String
        Get
            Return _Contraseña
        End Get
        Set(ByVal value As String)
            _Contraseña = value
        End Set
    End Property
    Public Property IP_2() As String
        Get
            Return _IP_2
        End Get
        Set(ByVal value As String)
            _IP_2 = value
        End Set
    End Property
    Public Property Puerto_2() As String
        Get
            Return _Puerto_2
        End Get
        Set(ByVal value As String)
            _Puerto_2 = value
        End Set
    End Property
    ''' <summary>
    ''' Response and Trama are the only members here whose names match members of the response
    ''' classes below, but they are not linked to them; any copying between objects happens outside
    ''' this class.
    ''' </summary>
    Public Property Response() As String
        Get
            Return _stringResponse
        End Get
        Set(ByVal value As String)
            _stringResponse = value
        End Set
    End Property
    Public Property Trama() As String
        Get
            Return _Trama
        End Get
        Set(ByVal value As String)
            _Trama = value
        End Set
    End Property
    ''' <summary>
    ''' Typed as Integer, so assigning a non-integral value from calling code goes through Visual
    ''' Basic's implicit conversion rules before it reaches the field.
    ''' </summary>
    Public Property TunnelTimeout() As Integer
        Get
            Return _TunnelTimeout
        End Get
        Set(ByVal value As Integer)
            _TunnelTimeout = value
        End Set
    End Property
    Public Property CvmLimit() As Decimal
        Get
            Return _CvmLimit
        End Get
        Set(ByVal value As Decimal)
            _CvmLimit = value
        End Set
    End Property
    ''' <summary>
    ''' Debug exposes the Decimal field directly, so readers must compare numerically instead of
    ''' treating it as a flag.
    ''' </summary>
    Public Property Debug() As Decimal
        Get
            Return _Debug
        End Get
        Set(ByVal value As Decimal)
            _Debug = value
        End Set
    End Property
    Public Property CtlsLabel() As String
        Get
            Return _CtlsLabel
        End Get
        Set(ByVal value As String)
            _CtlsLabel = value
        End Set
    End Property
    Public Property FirmaChip() As String
        Get
            Return _FirmaChip
        End Get
        Set(ByVal value As String)
            _FirmaChip = value
        End Set
    End Property
    Public Property FirmaCtls() As String
        Get
            Return _FirmaCtls
        End Get
        Set(ByVal value As String)
            _FirmaCtls = value
        End Set
    End Property
    Public Property FirmaNormal() As String
        Get
            Return _FirmaNormal
        End Get
        Set(ByVal value As String)
            _FirmaNormal = value
        End Set
    End Property
#End Region
End Class
''' <summary>
''' Holds one transaction result as independent settable fields for amounts, identifiers, host date
''' and time text, tokens, legends and related strings; nothing computes, cross-checks or fills
''' these values here.
''' </summary>
Public Class EvoPaymentRespuestaTransaccion
#Region "Atributos"
    ''' <summary>
    ''' trn_internal_respcode is an Integer that defaults to 0, so an object that was never filled
    ''' reads the same as one that received a code of 0.
    ''' </summary>
    Private _trn_internal_respcode As Integer
    Private _trn_msg_host As String
    Private _trn_reauths As String
    ''' <summary>
    ''' trn_id, trn_type_id and trn_subtype_id are Long, while most other identifiers in this class
    ''' are String; keep the declared types when assigning parsed values.
    ''' </summary>
    Private _trn_id As Long
    Private _trn_internal_mer_id As String
    Private _trn_internal_ter_id As String
    Private _trn_key As String
    Private _trn_external_mer_id As String
    Private _trn_external_ter_id As String
    Private _trn_pro_id As String
    ''' <summary>
    ''' The amount, tip and cashback fields are Decimal and independent: trn_amount is not derived
    ''' from or checked against the other two, and all three default to 0.
    ''' </summary>
    Private _trn_amount As Decimal
    Private _trn_tip_amount As Decimal
    Private _trn_cashback_amount As Decimal
    Private _trn_auth_code As String
    Private _trn_aco_id As String
    Private _trn_pro_name As String
    ''' <summary>
    ''' trn_qty_pay is an Integer with default 0; no range is enforced.
    ''' </summary>
    Private _trn_qty_pay As Integer
    Private _trn_bat_number_external As String
    Private _trn_cardholder_name As String
    ''' <summary>
    ''' The host date and hour, and trn_fechaTrans, are kept as separate strings with no parsing, so
    ''' their formats depend entirely on what is assigned.
    ''' </summary>
    Private _trn_host_date As String
    Private _trn_host_hour As String
    Private _trn_type_id As Long
    Private _trn_subtype_id As Long
    Private _trn_fechaTrans As String
    ''' <summary>
    ''' trn_input_mode and trn_pre_type are plain Integers; this class assigns no meaning to
    ''' particular values.
    ''' </summary>
    Private _trn_input_mode As Integer
    Private _mer_legend1 As String
    Private _mer_legend2 As String
    Private _mer_legend3 As String
    Private _trn_pre_type As Integer
    ''' <summary>
    ''' trn_cur_id1 (Integer) and trn_cur_id (String) are two unrelated fields; setting one never
    ''' updates the other, so keep both in step if both are read.
    ''' </summary>
    Private _trn_cur_id1 As Integer
    ''' <summary>
    ''' trn_string_respuesta and trn_trama have no link to EvoPaymentsConfiguracion.Response or
    ''' Trama, or to EvoPaymentsRespuestaPinpad; each must be assigned separately.
    ''' </summary>
    Private _trn_string_respuesta As String
    Private _trn_trama As String
    ''' <summary>
    ''' The three reference fields are independent strings that stay Nothing until assigned.
    ''' </summary>
    Private _trn_referencia_1 As String
    Private _trn_referencia_2 As String
    Private _trn_referencia_3 As String
    Private _trn_cur_id As String
    ''' <summary>
    ''' trn_fe is an Integer defaulting to 0.
    ''' </summary>
    Private _trn_fe As Integer
    Private _trn_AID As String
    Private _trn_assembly As String
    ''' <summary>
    ''' trn_fii and fii are two separate fields with separate properties; nothing keeps them equal.
    ''' </summary>
    Private _trn_fii As String
    ''' <summary>
    ''' The four token fields are stored as opaque strings and are neither parsed nor validated
    ''' here.
    ''' </summary>
    Private _trn_token_B5 As String
    Private _trn_token_B6 As String
    Private _trn_token_ER As String
    Private _trn_token_ET As String
    Private _trn_label As String
    Private _trn_aprnam As String
    Private _trn_emv_cryptogram As String
    ''' <summary>
    ''' documento and documentoDesc are stored independently; setting one does not populate the
    ''' other.
    ''' </summary>
    Private _documento As String
    Private _documentoDesc As String
    Private _fii As String
    Private _ctlsString As String
    Private _firma As String
#End Region
#Region "Propiedades"
    Public Property trn_internal_respcode() As Integer
        Get
            Return _trn_internal_respcode
        End Get
        Set(ByVal value As Integer)
            _trn_internal_respcode = value
        End Set
    End Property
    Public Property trn_msg_host() As String
        Get
            Return _trn_msg_host
        End Get
        Set(ByVal value As String)
            _trn_msg_host = value
        End Set
    End Property
    Public Property trn_reauths() As String
        Get
            Return _trn_reauths
        End Get
        Set(ByVal value As String)
            _trn_reauths = value
        End Set
    End Property
    Public Property trn_id() As Long
        Get
            Return _trn_id
        End Get
        Set(ByVal value As Long)
            _trn_id = value
        End Set
    End Property
    Public Property trn_internal_mer_id() As String
        Get
            Return _trn_internal_mer_id
        End Get
        Set(ByVal value As String)
            _trn_internal_mer_id = value
        End Set
    End Property
    Public Property trn_internal_ter_id() As String
        Get
            Return _trn_internal_ter_id
        End Get
        Set(ByVal value As String)
            _trn_internal_ter_id = value
        End Set
    End Property
    Public Property trn_key() As String
        Get
            Return _trn_key
        End Get
        Set(ByVal value As String)
            _trn_key = value
        End Set
    End Property
    Public Property trn_external_mer_id() As String
        Get
            Return _trn_external_mer_id
        End Get
        Set(ByVal value As String)
            _trn_external_mer_id = value
        End Set
    End Property
    Public Property trn_external_ter_id() As String
        Get
            Return _trn_external_ter_id
        End Get
        Set(ByVal value As String)
            _trn_external_ter_id = value
        End Set
    End Property
    Public Property trn_pro_id() As String
        Get
            Return _trn_pro_id
        End Get
        Set(ByVal value As String)
            _trn_pro_id = value
        End Set
    End Property
    Public Property trn_amount() As Decimal
        Get
            Return _trn_amount
        End Get
        Set(ByVal value As Decimal)
            _trn_amount = value
        End Set
    End Property
    Public Property trn_tip_amount() As Decimal
        Get
            Return _trn_tip_amount
        End Get
        Set(ByVal value As Decimal)
            _trn_tip_amount = value
        End Set
    End Property
    Public Property trn_cashback_amount() As Decimal
        Get
            Return _trn_cashback_amount
        End Get
        Set(ByVal value As Decimal)
            _trn_cashback_amount = value
        End Set
    End Property
    Public Property trn_auth_code() As String
        Get
            Return _trn_auth_code
        End Get
        Set(ByVal value As String)
            _trn_auth_code = value
        End Set
    End Property
    Public Property trn_aco_id() As String
        Get
            Return _trn_aco_id
        End Get
        Set(ByVal value As String)
            _trn_aco_id = value
        End Set
    End Property
    Public Property trn_pro_name() As String
        Get
            Return _trn_pro_name
        End Get
        Set(ByVal value As String)
            _trn_pro_name = value
        End Set
    End Property
    Public Property trn_qty_pay() As Integer
        Get
            Return _trn_qty_pay
        End Get
        Set(ByVal value As Integer)
            _trn_qty_pay = value
        End Set
    End Property
    Public Property trn_bat_number_external() As String
        Get
            Return _trn_bat_number_external
        End Get
        Set(ByVal value As String)
            _trn_bat_number_external = value
        End Set
    End Property
    Public Property trn_cardholder_name() As String
        Get
            Return _trn_cardholder_name
        End Get
        Set(ByVal value As String)
            _trn_cardholder_name = value
        End Set
    End Property
    Public Property trn_host_date() As String
        Get
            Return _trn_host_date
        End Get
        Set(ByVal value As String)
            _trn_host_date = value
        End Set
    End Property
    Public Property trn_host_hour() As String
        Get
            Return _trn_host_hour
        End Get
        Set(ByVal value As String)
            _trn_host_hour = value
        End Set
    End Property
    Public Property trn_type_id() As Long
        Get
            Return _trn_type_id
        End Get
        Set(ByVal value As Long)
            _trn_type_id = value
        End Set
    End Property
    Public Property trn_subtype_id() As Long
        Get
            Return _trn_subtype_id
        End Get
        Set(ByVal value As Long)
            _trn_subtype_id = value
        End Set
    End Property
    Public Property trn_fechaTrans() As String
        Get
            Return _trn_fechaTrans
        End Get
        Set(ByVal value As String)
            _trn_fechaTrans = value
        End Set
    End Property
    Public Property trn_input_mode() As Integer
        Get
            Return _trn_input_mode
        End Get
        Set(ByVal value As Integer)
            _trn_input_mode = value
        End Set
    End Property
    Public Property mer_legend1() As String
        Get
            Return _mer_legend1
        End Get
        Set(ByVal value As String)
            _mer_legend1 = value
        End Set
    End Property
    Public Property mer_legend2() As String
        Get
            Return _mer_legend2
        End Get
        Set(ByVal value As String)
            _mer_legend2 = value
        End Set
    End Property
    Public Property mer_legend3() As String
        Get
            Return _mer_legend3
        End Get
        Set(ByVal value As String)
            _mer_legend3 = value
        End Set
    End Property
    Public Property trn_pre_type() As Integer
        Get
            Return _trn_pre_type
        End Get
        Set(ByVal value As Integer)
            _trn_pre_type = value
        End Set
    End Property
    Public Property trn_cur_id1() As Integer
        Get
            Return _trn_cur_id1
        End Get
        Set(ByVal value As Integer)
            _trn_cur_id1 = value
        End Set
    End Property
    Public Property trn_string_respuesta() As String
        Get
            Return _trn_string_respuesta
        End Get
        Set(ByVal value As String)
            _trn_string_respuesta = value
        End Set
    End Property
    Public Property trn_trama() As String
        Get
            Return _trn_trama
        End Get
        Set(ByVal value As String)
            _trn_trama = value
        End Set
    End Property
    Public Property trn_referencia_1() As String
        Get
            Return _trn_referencia_1
        End Get
        Set(ByVal value As String)
            _trn_referencia_1 = value
        End Set
    End Property
    Public Property trn_referencia_2() As String
        Get
            Return _trn_referencia_2
        End Get
        Set(ByVal value As String)
            _trn_referencia_2 = value
        End Set
    End Property
    Public Property trn_referencia_3() As String
        Get
            Return _trn_referencia_3
        End Get
        Set(ByVal value As String)
            _trn_referencia_3 = value
        End Set
    End Property
    Public Property trn_cur_id() As String
        Get
            Return _trn_cur_id
        End Get
        Set(ByVal value As String)
            _trn_cur_id = value
        End Set
    End Property
    Public Property trn_fe() As Integer
        Get
            Return _trn_fe
        End Get
        Set(ByVal value As Integer)
            _trn_fe = value
        End Set
    End Property
    Public Property trn_AID() As String
        Get
            Return _trn_AID
        End Get
        Set(ByVal value As String)
            _trn_AID = value
        End Set
    End Property
    Public Property trn_assembly() As String
        Get
            Return _trn_assembly
        End Get
        Set(ByVal value As String)
            _trn_assembly = value
        End Set
    End Property
    Public Property trn_fii() As String
        Get
            Return _trn_fii
        End Get
        Set(ByVal value As String)
            _trn_fii = value
        End Set
    End Property
    Public Property trn_token_B5() As String
        Get
            Return _trn_token_B5
        End Get
        Set(ByVal value As String)
            _trn_token_B5 = value
        End Set
    End Property
    Public Property trn_token_B6() As String
        Get
            Return _trn_token_B6
        End Get
        Set(ByVal value As String)
            _trn_token_B6 = value
        End Set
    End Property
    Public Property trn_token_ER() As String
        Get
            Return _trn_token_ER
        End Get
        Set(ByVal value As String)
            _trn_token_ER = value
        End Set
    End Property
    Public Property trn_token_ET() As String
        Get
            Return _trn_token_ET
        End Get
        Set(ByVal value As String)
            _trn_token_ET = value
        End Set
    End Property
    Public Property trn_label() As String
        Get
            Return _trn_label
        End Get
        Set(ByVal value As String)
            _trn_label = value
        End Set
    End Property
    Public Property trn_aprnam() As String
        Get
            Return _trn_aprnam
        End Get
        Set(ByVal value As String)
            _trn_aprnam = value
        End Set
    End Property
    Public Property trn_emv_cryptogram() As String
        Get
            Return _trn_emv_cryptogram
        End Get
        Set(ByVal value As String)
            _trn_emv_cryptogram = value
        End Set
    End Property
    Public Property documento() As String
        Get
            Return _documento
        End Get
        Set(ByVal value As String)
            _documento = value
        End Set
    End Property
    Public Property documentoDesc() As String
        Get
            Return _documentoDesc
        End Get
        Set(ByVal value As String)
            _documentoDesc = value
        End Set
    End Property
    Public Property fii() As String
        Get
            Return _fii
        End Get
        Set(ByVal value As String)
            _fii = value
        End Set
    End Property
    Public Property ctlsString() As String
        Get
            Return _ctlsString
        End Get
        Set(ByVal value As String)
            _ctlsString = value
        End Set
    End Property
    Public Property firma() As String
        Get
            Return _firma
        End Get
        Set(ByVal value As String)
            _firma = value
        End Set
    End Property
#End Region
End Class
''' <summary>
''' Holds a pinpad reply as two independent strings; the properties response and trama differ from
''' their backing fields only by the leading underscore.
''' </summary>
Public Class EvoPaymentsRespuestaPinpad
#Region "Atributos"
    Private _response As String
    Private _trama As String
#End Region
#Region "Propiedades"
    Public Property response() As String
        Get
            Return _response
        End Get
        Set(ByVal value As String)
            _response = value
        End Set
    End Property
    Public Property trama() As String
        Get
            Return _trama
        End Get
        Set(ByVal value As String)
            _trama = value
        End Set
    End Property
#End Region
End Class
