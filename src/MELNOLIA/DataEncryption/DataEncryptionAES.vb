Namespace DataEncryption
''' <summary>
''' AES decoding of the hidden login constants. The decoding is not part of this build (the hidden
''' strings and their keys are scrubbed), so DecryptString decodes nothing and throws.
''' </summary>
Public Class DataEncryptionAES

    Public Enum AESPadding
        NonePadding
    End Enum

    Public Property AESPaddingMode As AESPadding

    Public Function DecryptString(ByVal cipherText As String, ByVal key As String) As String
        Throw New NotSupportedException("암호 해독은 이 빌드에 포함되어 있지 않습니다. (the decoding of hidden strings is not part of this build)")
    End Function

End Class
End Namespace
