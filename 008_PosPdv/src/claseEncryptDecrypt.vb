' Encrypts and decrypts short strings symmetrically. A 16-byte key is derived with
' Rfc2898DeriveBytes from the class's fixed pass phrase and a caller-supplied salt.
' RijndaelManaged in CBC mode, with a fixed IV, then turns UTF-8 text into Base64 or back. Both
' routines rebuild the key and IV from the same shared fields, so decryption succeeds only with
' the salt used to encrypt. Every error is caught and reported by returning Nothing.
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Public Class claseEncryptDecrypt

    ''' <summary>
    ''' These four fields are shared by both routines; changing the pass phrase, iteration count, IV
    ''' or key size makes every previously stored cipher text undecryptable.
    ''' </summary>
    Private Shared m_strPassPhrase As String = "<PASS_PHRASE>"
    Private Shared m_strPasswordIterations As Integer = 2
    ''' <summary>
    ''' The ASCII bytes of this string are the CBC IV. RijndaelManaged's default 128-bit block needs
    ''' exactly 16 bytes, otherwise creating the encryptor or decryptor throws and the routine
    ''' returns Nothing.
    ''' </summary>
    Private Shared m_strInitVector As String = "<INIT_VECTOR_16>"
    ''' <summary>
    ''' In bits, and divided by 8 for the key length: 128 / 8 = 16.0, and CInt gives 16, a length
    ''' RijndaelManaged accepts (16, 24 or 32).
    ''' </summary>
    Private Shared m_intKeySize As Integer = 128

    ' This is an ENCRYPTION routine. The cyphering algorithm is RIJNDAEL in CBC mode,
    ' with the key derived from the pass phrase and the salt value
    Friend Shared Function EncryptPasswordMD5(ByVal plainText As String, ByVal p_strSaltValue As String) As String
        Dim cipherText As String
        Dim objPswdDerive As Rfc2898DeriveBytes
        Dim m_strCypherMD5 As String

        m_strCypherMD5 = String.Empty

        Try
            Dim initVectorBytes As Byte()
            Dim saltValueBytes As Byte()
            Dim m_objTransactionKeyMD5 As ICryptoTransform = Nothing
            Dim m_memOutputStream As Byte()
            Dim m_cryEncrypt As CryptoStream = Nothing
            initVectorBytes = System.Text.Encoding.ASCII.GetBytes(m_strInitVector)
            ' Rfc2898DeriveBytes throws when the salt is shorter than 8 bytes; that lands in the
            ' Catch and yields Nothing.
            saltValueBytes = System.Text.Encoding.ASCII.GetBytes(p_strSaltValue)
            Dim plainTextBytes As Byte()
            ' UTF-8 keeps accented characters intact; decryption decodes with UTF-8 as well.
            plainTextBytes = System.Text.Encoding.UTF8.GetBytes(plainText)
            objPswdDerive = New Rfc2898DeriveBytes(m_strPassPhrase, saltValueBytes, m_strPasswordIterations)
            Dim intKeySizeBytes As Integer = 0
            intKeySizeBytes = CInt(m_intKeySize / 8)
            Dim arrKeyBytes As Byte() = objPswdDerive.GetBytes(intKeySizeBytes)
            Dim SymCipher As New System.Security.Cryptography.RijndaelManaged
            SymCipher.Mode = Security.Cryptography.CipherMode.CBC
            m_objTransactionKeyMD5 = SymCipher.CreateEncryptor(arrKeyBytes, initVectorBytes)
            Dim memStream As New MemoryStream
            m_cryEncrypt = New CryptoStream(memStream, m_objTransactionKeyMD5, CryptoStreamMode.Write)
            m_cryEncrypt.Write(plainTextBytes, 0, plainTextBytes.Length)
            ' FlushFinalBlock applies the default PKCS7 padding, rounding the length up to the
            ' next multiple of 16. A 5-byte password gives 16 bytes, which Base64 turns into 24
            ' characters. A 16-byte password gives 32 bytes, or 44 characters.
            m_cryEncrypt.FlushFinalBlock()
            m_memOutputStream = memStream.ToArray()
            memStream.Close()
            m_cryEncrypt.Close()
            cipherText = Convert.ToBase64String(m_memOutputStream)
            m_strCypherMD5 = cipherText
        Catch localException As Exception
            ' Any failure, such as Nothing as the text, a short salt or a bad IV length, returns
            ' Nothing rather than an empty string.
            m_strCypherMD5 = Nothing
        End Try
        Return m_strCypherMD5
    End Function

    ' This is the DECRYPTION routine. It will use the right key and IV for the decryption 
    Friend Shared Function DecryptPasswordMD5(ByVal cipherText As String, ByVal p_strSaltValue As String) As String
        Dim m_strDecrytedTextMD5 As String

        m_strDecrytedTextMD5 = String.Empty
        Try
            Dim initVectorBytes As Byte()
            Dim saltValueBytes As Byte()
            initVectorBytes = System.Text.Encoding.ASCII.GetBytes(m_strInitVector)
            saltValueBytes = System.Text.Encoding.ASCII.GetBytes(p_strSaltValue)
            Dim cipherTextBytes As Byte()
            ' Input that is not valid Base64 throws FormatException here, and the method returns
            ' Nothing.
            cipherTextBytes = System.Convert.FromBase64String(cipherText)
            ' Same pass phrase, salt and iteration count as in encryption, so the 16 derived key
            ' bytes are identical.
            Dim objPswdDerive As New System.Security.Cryptography.Rfc2898DeriveBytes(m_strPassPhrase, saltValueBytes, m_strPasswordIterations)
            Dim intKeySizeBytes As Integer = CInt(m_intKeySize / 8)
            Dim arrKeyBytes As Byte() = objPswdDerive.GetBytes(intKeySizeBytes)
            Dim SymCipher As New System.Security.Cryptography.RijndaelManaged
            SymCipher.Mode = System.Security.Cryptography.CipherMode.CBC
            Dim m_objTransactionKeyMD5 As System.Security.Cryptography.ICryptoTransform
            m_objTransactionKeyMD5 = SymCipher.CreateDecryptor(arrKeyBytes, initVectorBytes)
            Dim m_memInputStream As New MemoryStream(cipherTextBytes)
            Dim m_cryEncrypt As System.Security.Cryptography.CryptoStream
            m_cryEncrypt = New CryptoStream(m_memInputStream, m_objTransactionKeyMD5, CryptoStreamMode.Read)
            Dim plainTextBytes As Byte()
            ' ReDim n allocates n + 1 elements; the padded plaintext is never longer than the
            ' cipher text, so the buffer always has room.
            ReDim plainTextBytes(cipherTextBytes.Length)
            ' The decrypting stream strips the padding, so the returned count is the real
            ' plaintext length and only that many bytes are decoded. A wrong salt or key normally
            ' fails here with a padding CryptographicException, which yields Nothing.
            Dim intDecryptedByteCount As Integer = m_cryEncrypt.Read(plainTextBytes, 0, plainTextBytes.Length)
            m_memInputStream.Close()
            m_cryEncrypt.Close()
            Dim strDecryptedText As String
            strDecryptedText = Encoding.UTF8.GetString(plainTextBytes, 0, intDecryptedByteCount)
            m_strDecrytedTextMD5 = strDecryptedText
        Catch localException As Exception
            m_strDecrytedTextMD5 = Nothing
        End Try
        Return m_strDecrytedTextMD5
    End Function


End Class
