Module basBCMSSubmission
    '#################################################################################################################################
    'Name       :Base64Encode
    'Inputs     :Input - String to be encoded
    'Purpose    :To perform Base64 encoding of the data for the SOAP Messages
    'Date       :01-Jun-12
    'Version 2.13
    Private Function Base64Encode(ByRef input As String) As String

        ' If encoding throws, the input comes back unchanged, so the caller cannot tell encoded
        ' from unencoded data.
        Try
            Base64Encode = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(input))
        Catch ex As System.Exception
            Base64Encode = input
        End Try

    End Function

    '#################################################################################################################################
    'Name       :Base64UnEncode
    'Inputs     :Input - String to be decoded
    'Purpose    :To perform Base64 decoding of the data for the SOAP Messages
    'Date       :01-Jun-12
    'Version 2.13
    Private Function Base64UnEncode(ByRef input As String) As String

        ' A reply that is not valid Base64 makes FromBase64String throw, and the raw reply is
        ' returned as is.
        Try
            Base64UnEncode = System.Text.Encoding.UTF8.GetString(System.Convert.FromBase64String(input))
        Catch ex As System.Exception
            Base64UnEncode = input
        End Try

    End Function

    '#################################################################################################################################
    'Name:          GenerateHash
    'Inputs         : SourceText - String
    'Purpose        : Creates a Hash from the supplied value. Not an English string.
    'Date           :28-Jun-12
    'Version 2.15
    Private Function GenerateHash(ByVal SourceText As String) As String

        Dim ByteHash() As Byte
        Dim Encoder As System.Text.UTF8Encoding
        Encoder = New System.Text.UTF8Encoding
        Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider
        md5 = New System.Security.Cryptography.MD5CryptoServiceProvider
        ByteHash = md5.ComputeHash(Encoder.GetBytes(SourceText))
        ' The 16 MD5 bytes are read as UTF-16, giving an 8-character string that is not readable
        ' text. This string is what goes to the service as the password.
        GenerateHash = System.Text.Encoding.Unicode.GetString(ByteHash)

    End Function

    '#################################################################################################################################
    'Name:          GenerateHashAsHex
    'Inputs         : SourceText - String
    'Purpose        : Creates a Hash from the supplied value. An English Hex string.
    'Date           :28-Jun-12
    'Version 2.15
    Private Function GenerateHashAsHex(ByVal SourceText As String) As String

        Dim ByteHash() As Byte
        Dim i As Integer

        Dim Encoder As System.Text.UTF8Encoding
        Encoder = New System.Text.UTF8Encoding
        Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider
        md5 = New System.Security.Cryptography.MD5CryptoServiceProvider
        ByteHash = md5.ComputeHash(Encoder.GetBytes(SourceText))

        GenerateHashAsHex = ""
        ' Hex does not pad, so byte 0x0A adds "A" rather than "0A" and the result is 16 to 32
        ' characters long.
        For i = LBound(ByteHash) To UBound(ByteHash)
            GenerateHashAsHex = GenerateHashAsHex & Hex(ByteHash(i))
        Next

    End Function

    '#################################################################################################################################
    'Name:          SendSOAPMessage
    'version 3.02 - add encoding as an option.
    'Inputs         : Source text.
    '#################################################################################################################################
    Public Function SendSOAPMessage(ByRef userName As String, ByRef password As String, ByRef encryptPassword As Boolean,
                                    ByRef endPointURL As String, ByRef serviceName As String, ByRef data As String,
                                    ByRef encodeData As Boolean, ByRef messageType As String) As String
        Dim datatransferservice As DDTS_WS.DefraDataTransferPublicNWSE
        Dim result As String

        ' From here any error jumps to LocalError and returns Err.Description, so callers get
        ' error text through the same string as a service reply.
        On Error GoTo LocalError

        datatransferservice = New DDTS_WS.DefraDataTransferPublicNWSE

        'Hash the password
        If password <> "" Then
            ' password is ByRef, so the caller's variable is overwritten with the hash. An empty
            ' password is sent unhashed.
            If encryptPassword Then
                'v3.02 encrypt using hash
                password = GenerateHash(password)
            Else
            End If
        End If

        'Encode the data block
        If data <> "" Then
            If encodeData Then
                'v3.02 encode using base64
                data = Base64Encode(data)
            Else
                'no encoding
            End If
        End If

        'Call the web service
        datatransferservice.Url = endPointURL
        ' The reply is decoded from Base64 only when encodeData is True.
        result = datatransferservice.TransferData(userName, password, serviceName, data, messageType)
        'v3.02 Overwritten with Base64 encoding/decoding
        If encodeData Then
            Return Base64UnEncode(result)
        End If
        Return result

LocalError:
        SendSOAPMessage = Err.Description
        Err.Clear()
        Exit Function

    End Function

End Module
