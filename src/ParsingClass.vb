Imports System.Text.RegularExpressions

Public Class ParsingClass
    Function checkprojectid(ByVal strString As String) As Boolean
        ' A plain ordinal substring test rather than a regex, so it is case-sensitive and the
        ' braces and backslash are matched literally.
        Return strString.Contains("{\v 8976")

    End Function
    Function replacequote(ByVal strString As String) As String
        Dim strWord As String
        ' The pattern is one double-quote character, so every double quote is removed and the
        ' IgnoreCase option changes nothing.
        strWord = Regex.Replace(strString, """", "", RegexOptions.IgnoreCase)

        Return strWord
    End Function
    Public Function ToBase64(ByVal data() As Byte) As String
        If data Is Nothing Then
            Throw New ArgumentException("Data")
        Else
            Return Convert.ToBase64String(data)
        End If
    End Function

    Public Function FromBase64(ByVal base64 As String) As Byte()
        If base64 Is Nothing Then
            Throw New ArgumentException("Base64")
        Else
            Return Convert.FromBase64String(base64)
        End If
    End Function

    Function checksaidbefore(ByVal strString As String) As Boolean
        Return Regex.IsMatch(strString, "\b(said,)")
    End Function
    Function returnCODE(ByVal strString As String) As String
        Dim strWord As String
        ' This returns the first 13 characters, or the whole string when it is shorter.
        strWord = Mid(strString, 1, 13)
        Return strWord
    End Function
    Function converttexttortf(ByVal strstring As String) As String
        ' The control is disposed once Rtf has been read, even though the return sits inside the
        ' Using block.
        Using rtf As New RichTextBox
            rtf.Text = strstring
            Return rtf.Rtf
        End Using

    End Function

    Function returnRTF(ByVal strString As String) As String
        Dim strWord As String
        ' Mid is 1-based, so this starts at the 14th character, just after the 13 that returnCODE
        ' takes, and a length past the end is clipped: a 20-character entry yields characters 14
        ' to 20.
        strWord = Mid(strString, 14, strString.Length)
        Return strWord
    End Function
    Function checkdialogue(ByVal strstring As String) As Boolean
        ' This matches a word character followed by a hyphen, comma or period and then a double
        ' quote, as in Hello," at the end of a quoted line.
        Return Regex.IsMatch(strstring, "\b(-""|,""|\.""" & ")")
    End Function

    Function checksaidafter(ByVal strstring As String) As Boolean
        Return Regex.IsMatch(strstring, "\b(said\.)")
    End Function
    Function checksaid(ByVal strstring As String) As Boolean
        ' This is whole-word only: said, matches but saidst does not.
        Return Regex.IsMatch(strstring, "\b(said)\b")
    End Function
    Function checkINT(ByVal strstring As String) As Boolean
        ' This is case-sensitive and whole-word, so INTERIOR or int do not match.
        Return Regex.IsMatch(strstring, "\b(INT)\b")
    End Function
    Function checkEXT(ByVal strstring As String) As Boolean
        Return Regex.IsMatch(strstring, "\b(EXT)\b")
    End Function
    Function checkparagraph(ByVal strstring As String) As Boolean
        ' This is true for any word containing tab, such as the \tab control word or table.
        Return Regex.IsMatch(strstring, "\b(\w*" & "tab" & "\w*)\b")
    End Function
    Friend Function RemoveTags(ByVal rtfText As String) As String
        Dim output As String
        ' The first branch removes a {\ group up to its first closing brace. The second removes a
        ' backslash and its word, so \par Hello becomes " Hello".
        output = Regex.Replace(rtfText, "({\\)(.+?)(})|(\\)(.+?)(\b)", "")
        Dim s As String
        s = Replace(output, "-240", "")

        ' Any closing braces still left, including unmatched ones, are dropped here.
        Return s.Replace("}", "")
    End Function
End Class
