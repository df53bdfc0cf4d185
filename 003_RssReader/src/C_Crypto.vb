''' <summary>
''' Turns a stored password (a feed's in storage.xml, the proxy's in the registry) into text that
''' is safe in XML and in the registry, and back. Each UTF-8 byte becomes "%" and two hex digits,
''' so every non-empty result holds a "%" (Form_Main.SettingsAndUpdates.vb treats a stored password without one as
''' plain text) and "" stays "". This is an encoding, not a cipher.
''' </summary>
Public Class C_Crypto

    Public Function F_Encrypt(ByVal strText As String) As String
        Dim sb As New Text.StringBuilder
        If strText Is Nothing Then Return ""
        For Each b As Byte In Text.Encoding.UTF8.GetBytes(strText)
            sb.Append("%"c).Append(b.ToString("X2"))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Text that is not in the form F_Encrypt writes is given back as it is.
    ''' </summary>
    Public Function F_Decrypt(ByVal strText As String) As String
        If strText Is Nothing Then Return ""
        Try
            If strText.Length Mod 3 <> 0 Then Return strText
            Dim arBytes(strText.Length \ 3 - 1) As Byte
            For i As Integer = 0 To arBytes.Length - 1
                If strText.Chars(i * 3) <> "%"c Then Return strText
                arBytes(i) = Convert.ToByte(strText.Substring(i * 3 + 1, 2), 16)
            Next
            Return Text.Encoding.UTF8.GetString(arBytes)
        Catch
            Return strText
        End Try
    End Function

End Class
