Imports ElectricalOMCommon

Module public_key

    ''' <summary>
    ''' Returns four concatenated RSAKeyValue blocks when ElectricalCalc is False, and a single
    ''' block otherwise.
    ''' </summary>
    Friend Function get_public_key() As String
        Dim be As New StringObfuscate
        If Not ElectricalCalc Then
            get_public_key = "<RSAKeyValue><Modulus>oP4TyZ6nmmXGD+w2jgPpTDqF/fdi/SNxT357eN8Je/O649AThkPhIpvo5gCXF10fzLZxgK7PDnQR7yVGobyPR3HLwS63wOKZcnCZC8EtZ+QsVIAOgSO9Asyk2CsVZ+j2p+bxc7SzsL5qig/wr2M8kxs0X1az3YuLlfooxzHtUdU=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>" & "<RSAKeyValue><Modulus>w/BLzSDyynI4O8TY5+KiDKyVtAbPp0sklhS1iHZQ1MEl5i7bTtbtV0aJRyQKUsS+d/locK3nXLzv4KW2hVnVk1/37x4hFFXBytfuLxbFRoLlJq4FHZTwITjaK6GIKFOiqPbdgv+RrdkEHupy4nCeM3YCfc2KlFpWfftTMLGoxGM=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>" & "<RSAKeyValue><Modulus>kd1eQbpLTn6FPnx9Jp/zTSjQayiqMP5g+7ACP0UIjOmtlERLD0Zj6TW7AMjKDbZ5W9TKP+v2KYv/7TstKYiY+SmknUTgWXQYDVU6khlcFtJls3TKXTJNddsmy1CuIYP/VeU8MgviMY+uk6IA847SHrWfJdSoZj+t2YUnljy3jrE=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>" & "<RSAKeyValue><Modulus>r3Av3uhLbKq++Z27TnKTL0oRSF4iCIaZvmpL/NdWU94FL5cxqLAger7xpIVZs36NeLj9vvAHf6+mEUAm5akn8R7jlGp8fNHMPze9/jSBfgWJD6tEGGiCouqdHTinUvrCV96SLBgKc2GXz6rhDD55rGcCym7DD4CL3VaYd8akhUk=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
        Else
            get_public_key = "><RSAKeyValue><Modulus>kd1eQbpLTn6FPnx9Jp/zTSjQayiqMP5g+7ACP0UIjOmtlERLD0Zj6TW7AMjKDbZ5W9TKP+v2KYv/7TstKYiY+SmknUTgWXQYDVU6khlcFtJls3TKXTJNddsmy1CuIYP/VeU8MgviMY+uk6IA847SHrWfJdSoZj+t2YUnljy3jrE=</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"
        End If
    End Function

End Module

Class StringObfuscate
    ''' <summary>
    ''' OS and US are short aliases that forward to the two transforms below.
    ''' </summary>
    Friend Function OS(sInput As String) As String
        Return ObfuscateString(sInput)
    End Function
    Friend Function US(sInput As String) As String
        Return UnObfuscateString(sInput)
    End Function

    ''' <summary>
    ''' Reads the input backwards, first every second character starting from the last, then the
    ''' skipped ones. For example, "abcde" takes positions 5, 3 and 1 to give "eca", then positions
    ''' 4 and 2 to give "db", returning "ecadb". An empty input returns "".
    ''' </summary>
    Friend Function ObfuscateString(sInput As String) As String

        Dim sTemp As String
        Dim sPosition As Integer
        Dim nLen As Integer


        nLen = sInput.Length
        sTemp = ""

        For sPosition = nLen To 1 Step -2
            sTemp = sTemp & Mid(sInput, sPosition, 1)
        Next

        For sPosition = nLen - 1 To 1 Step -2
            sTemp = sTemp & Mid(sInput, sPosition, 1)
        Next

        ObfuscateString = sTemp
    End Function
    Friend Function UnObfuscateString(sInput As String) As String

        Dim sTemp, sTemp2 As String
        Dim sPosition As Integer
        Dim nLen As Integer
        Dim nLoop As Integer
        Dim nEven, nIncrement As Integer

        sTemp = ""
        sTemp2 = ""

        nLen = sInput.Length
        nEven = nLen Mod 2
        nIncrement = nLen \ 2    ' just a trick to make the code for the obsfucation easier 
        ' to read

        For sPosition = nIncrement + nEven To 1 Step -1

            ' For an even length the later-half character comes first. For example, "dbca" reads
            ' positions 4 and 2, then 3 and 1, giving "abcd".
            If nEven = 0 Then
                sTemp = sTemp & Mid(sInput, sPosition + nIncrement, 1)
            End If

            sTemp = sTemp & Mid(sInput, sPosition, 1)

            ' With an odd length the first half holds one extra character, so position 1 has no
            ' partner in the second half.
            If nEven = 1 And sPosition <> 1 Then
                sTemp = sTemp & Mid(sInput, sPosition + nIncrement, 1)
            End If

        Next

        UnObfuscateString = sTemp
    End Function

End Class
