''' <summary>
''' Reformats a dotted four-part version string for display, falling back to the input when it
''' cannot be split that way.
''' </summary>
Public Module veldeLor

    Public Function FormataVersao(sVersao As String) As String
        Dim sLin As String = String.Empty
        Try
            Dim sVer() As String = Split(sVersao, ".")

            Return " " & sVer(0) + "." + sVer(1) + "." + sVer(2) + " Build (" + sVer(3) + ")"

        Catch ex As Exception
            ' If there are fewer than four dot-separated parts, indexing throws, so the original
            ' string is returned unchanged.
            Return sVersao
        End Try

    End Function

End Module
