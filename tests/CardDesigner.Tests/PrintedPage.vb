Imports System.IO

''' <summary>What a card print written to a file (PostScript) shows; used by the designer's and the client's print tests.</summary>
Friend Module PrintedPage

    ''' <summary>The first page's text, glyph strings joined; the file is deleted.</summary>
    Friend Function fnPrintedText(ByVal strPrintFile As String) As String
        Dim strPage As String = File.ReadAllText(strPrintFile)
        File.Delete(strPrintFile)
        Return String.Concat(Text.RegularExpressions.Regex.Matches(strPage.Substring(strPage.IndexOf("%%Page: 1")), "\(([^)]*)\)").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value))
    End Function

End Module
