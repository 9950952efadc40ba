Module basCommNet4

    ''' <summary>
    ''' Decodes a URL-encoded string using UrlDecode.
    ''' </summary>
    ''' <param name="strIn">URL-encoded string.</param>
    ''' <returns>Decoded string, or the input unchanged if decoding fails.</returns>
    Public Function pURLDecode(ByVal strIn As String) As String

        ' Starts as the input, so any exception leaves the original text as the result.
        Dim strResult As String = strIn

        Try

            ' Plus signs also decode to spaces.
            strResult = System.Net.WebUtility.UrlDecode(strIn)


        Catch ex As Exception

        End Try

        Return strResult

    End Function

End Module
