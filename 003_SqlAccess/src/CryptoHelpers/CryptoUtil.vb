Namespace CryptoHelpers
    Friend Module CryptoUtil
        ''' <summary>
        ''' Because the module is Friend, these fields are visible only inside this assembly.
        ''' </summary>
        Public CipherKey As String = "CIPHER_KEY_PLACEHOLDER"
        Public CipherIv As String = "CIPHER_IV_PLACEHOLDER"
    End Module
End Namespace
