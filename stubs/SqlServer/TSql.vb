' SQL Server stand-in: the few T-SQL forms that the parts send, rewritten for PostgreSQL (see README.md).
Imports System.Text.RegularExpressions

Public Class TdsParam
    Public Name As String = ""          ' without "@"; "" for a positional EXEC argument
    Public Value As Object = DBNull.Value
    Public IsDefault As Boolean         ' left out by the caller: the function's DEFAULT applies
    Public TvpRows As List(Of Object()) ' rows of a table-valued parameter, else Nothing
End Class

Public Class ExecCall
    Public Name As String
    Public Args As New List(Of TdsParam)
End Class

Module TSql

    ' Quoted text and quoted names: rewrites and the split on ";" leave these alone (comments are dropped).
    Private ReadOnly moQuoted As New Regex("N?'(?:[^']|'')*'|""(?:[^""]|"""")*""|\$([A-Za-z_]\w*)?\$[\s\S]*?\$\1\$|--[^\n]*|/\*[\s\S]*?\*/")
    Private ReadOnly moPiece As New Regex("\x01(\d+)\x02")
    Private ReadOnly moExec As New Regex("^\s*EXEC(?:UTE)?\s+([\w.\[\]]+)\s*([\s\S]*)$", RegexOptions.IgnoreCase)
    Private ReadOnly moTop As New Regex("^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?\s*", RegexOptions.IgnoreCase)
    Private ReadOnly moDelete As New Regex("^(\s*DELETE)\s+(?!FROM\b)", RegexOptions.IgnoreCase)
    Private ReadOnly moBracket As New Regex("\[([A-Za-z_][\w ]*)\]")
    Private ReadOnly moDbo As New Regex("\bdbo\.", RegexOptions.IgnoreCase)
    Private ReadOnly moUCase As New Regex("\bUCASE\s*\(", RegexOptions.IgnoreCase)

    ''' <summary>Splits a batch into statements (masked: quoted pieces stand as \x01n\x02 markers).</summary>
    Public Function SplitStatements(sBatch As String, oPieces As List(Of String)) As List(Of String)
        Dim sMasked As String = moQuoted.Replace(sBatch, Function(m)
                                                             If m.Value.StartsWith("--") OrElse m.Value.StartsWith("/*") Then Return " "
                                                             oPieces.Add(m.Value)
                                                             Return ChrW(1) & (oPieces.Count - 1) & ChrW(2)
                                                         End Function)
        Return sMasked.Split(";"c).Where(Function(s) s.Trim.Length > 0).ToList
    End Function

    ''' <summary>Puts the quoted pieces back.</summary>
    Public Function Unmask(sMasked As String, oPieces As List(Of String)) As String
        Return moPiece.Replace(sMasked, Function(m) oPieces(CInt(m.Groups(1).Value)))
    End Function

    ''' <summary>T-SQL → PostgreSQL for one masked statement.</summary>
    Public Function Translate(sMasked As String, oPieces As List(Of String)) As String
        Dim s As String = moBracket.Replace(sMasked, Function(m) """" & m.Groups(1).Value.ToLowerInvariant & """")
        s = moDbo.Replace(s, "")
        s = moUCase.Replace(s, "upper(")
        s = moDelete.Replace(s, "$1 FROM ")
        Dim oTop As Match = moTop.Match(s)
        If oTop.Success Then s = oTop.Groups(1).Value & s.Substring(oTop.Length).TrimEnd & " LIMIT " & oTop.Groups(2).Value
        Return Unmask(s, oPieces)
    End Function

    ''' <summary>EXEC name arg, @Name = arg, ... → the call, or Nothing for another statement.</summary>
    Public Function ParseExec(sMasked As String, oPieces As List(Of String)) As ExecCall
        Dim m As Match = moExec.Match(sMasked)
        If Not m.Success Then Return Nothing
        Dim oCall As New ExecCall With {.Name = m.Groups(1).Value}
        If m.Groups(2).Value.Trim.Length = 0 Then Return oCall
        For Each sArg As String In m.Groups(2).Value.Split(","c)
            Dim oParam As New TdsParam
            Dim sValue As String = Unmask(sArg, oPieces).Trim
            Dim oNamed As Match = Regex.Match(sValue, "^@(\w+)\s*=\s*([\s\S]*)$")
            If oNamed.Success Then oParam.Name = oNamed.Groups(1).Value : sValue = oNamed.Groups(2).Value.Trim
            If sValue.StartsWith("'") OrElse sValue.StartsWith("N'") Then
                oParam.Value = sValue.Substring(sValue.IndexOf("'"c) + 1, sValue.Length - sValue.IndexOf("'"c) - 2).Replace("''", "'")
            ElseIf sValue.Equals("NULL", StringComparison.OrdinalIgnoreCase) Then
                oParam.Value = DBNull.Value
            ElseIf sValue.Equals("DEFAULT", StringComparison.OrdinalIgnoreCase) Then
                oParam.IsDefault = True
            Else
                oParam.Value = sValue
            End If
            oCall.Args.Add(oParam)
        Next
        Return oCall
    End Function

    Public Function Quote(sName As String) As String
        Return """" & sName.Replace("""", """""") & """"
    End Function

End Module
