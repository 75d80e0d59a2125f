''' <summary>
''' Decodes a hexadecimal code into text and checks it against a dash-grouped registration string.
''' ReadCode converts the hex to a decimal number and reads its digits in pairs as character codes.
''' CheckCode compares that text with the fourth character of each dash-separated group of the
''' registration string.
''' </summary>
Public Class ReadRegistrationCode

    ''' <summary>
    ''' For example, "42" is 66 in decimal; the pair 66 minus 1 gives 65, so the result is "A".
    ''' Empty input returns empty. Invalid hex, or a value above ULong.MaxValue, throws. An odd
    ''' digit count throws when the last pair runs past the end.
    ''' </summary>
    Public Shared Function ReadCode(ByVal code As String) As String
        Dim number As String
        Dim Chars As String = String.Empty
        If code = "" Then
            Chars = ""
        Else
            number = ULong.Parse(code, System.Globalization.NumberStyles.HexNumber).ToString
            For n As Integer = 0 To number.Length - 1
                Chars &= Char.ConvertFromUtf32((number.Substring(n, 2) - 1))
                ' Together with the loop's own step, this advances two digits per pass.
                n += 1
            Next
        End If
        Return Chars
    End Function

    Public Shared Function CheckCode(ByVal Code As String, ByVal RegCode As String) As Boolean
        Dim Result As Boolean = False
        Dim key As String = String.Empty
        Dim intermediate As String = String.Empty
        intermediate = ReadCode(Code)
        If Not intermediate = "" Then
            key = intermediate
            ' For example, "abcA-defB" gives "AB". Any group shorter than four characters throws,
            ' and empty decoded text always returns False.
            Dim singlepass4digit() As String = RegCode.Split("-"c)
            Dim finalresult As String = String.Empty
            For u As Integer = 0 To singlepass4digit.Length - 1
                finalresult &= singlepass4digit(u).Substring(3, 1)
            Next
            If key = finalresult Then
                Result = True
            Else
                Result = False
            End If
        Else
            Result = False
        End If
        Return Result
    End Function

End Class
