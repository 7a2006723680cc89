' T-SQL to SQLite translation of the stand-in for Microsoft SQL Server, and the procedure
' dbo.spxTwEwid_Select done by the stand-in over the product tables.
' Handled: [bracketed] names, dbo., N'' literals, -- comments, statements split on ";", SELECT TOP n,
' LEN, (max), + next to a string literal (concatenation), "if exists (select * from sysobjects ...) drop
' table", ON [PRIMARY], ALTER TABLE ... ADD CONSTRAINT ... PRIMARY KEY (made a unique index), and
' in CREATE TABLE text columns compare case-insensitively as in a _CI_ collation; sys.databases
' lists the databases of settings.xml.
Module Tlumacz
    Private Const IC As RegexOptions = RegexOptions.IgnoreCase
    Private ReadOnly Literal As New Regex("('(?:[^']|'')*'|--[^\r\n]*)")
    Private ReadOnly DropJesliJest As New Regex("if\s+exists\s*\(\s*select\s+\*\s+from\s+(?:dbo\.)?sysobjects\s+where\s+id\s*=\s*object_id\s*\(\s*N?'[^']*'\s*\)\s+and\s+xtype\s*=\s*'U'\s*\)\s*drop\s+table\s+([\w.\[\]]+)", IC)
    Private ReadOnly DodajPK As New Regex("ALTER\s+TABLE\s+([\w.\[\]]+)\s+ADD\s+CONSTRAINT\s+([\w\[\]]+)\s+PRIMARY\s+KEY\s+(?:(?:NON)?CLUSTERED\s*)?(\([^)]*\))", IC)

    ''' <summary>Translates a T-SQL batch into the SQLite statements it holds.</summary>
    Public Function NaSqlite(tsql As String) As List(Of String)
        Dim sql = DodajPK.Replace(DropJesliJest.Replace(tsql, "DROP TABLE IF EXISTS $1;"), "CREATE UNIQUE INDEX $2 ON $1 $3")
        Dim cz = Literal.Split(sql), wynik As New List(Of String), akt As New StringBuilder
        For i = 0 To cz.Length - 1
            Dim s = cz(i)
            If i Mod 2 = 1 Then
                If s.StartsWith("'") Then akt.Append(s)
                Continue For
            End If
            Dim przedLit = i + 1 < cz.Length AndAlso cz(i + 1).StartsWith("'"), poLit = i > 0 AndAlso cz(i - 1).StartsWith("'")
            s = Regex.Replace(s, "\[(\w+)\]", "$1")
            s = Regex.Replace(s, "\bdbo\.", "", IC)
            s = Regex.Replace(s, "\)\s*ON\s+PRIMARY\b", ")", IC)
            s = Regex.Replace(s, "\bLEN\s*\(", "LENGTH(", IC)
            s = Regex.Replace(s, "\(\s*max\s*\)", "(2147483647)", IC)
            s = Regex.Replace(s, "\bsys\.databases\b", "(SELECT '" & String.Join("' AS name UNION ALL SELECT '", Bazy) & "' AS name)", IC)
            If przedLit Then s = Regex.Replace(Regex.Replace(s, "(?<![\w@#])N$", "", IC), "\+\s*$", "|| ")
            If poLit Then s = Regex.Replace(s, "^\s*\+", " ||")
            Dim kaw = s.Split(";"c)
            For k = 0 To kaw.Length - 1
                If k > 0 Then Dodaj(wynik, akt)
                akt.Append(kaw(k))
            Next
        Next
        Dodaj(wynik, akt)
        Return wynik
    End Function

    Private Sub Dodaj(wynik As List(Of String), akt As StringBuilder)
        Dim s = akt.ToString.Trim
        akt.Clear()
        If s = "" Then Return
        Dim top = Regex.Match(s, "^SELECT\s+TOP\s*\(?\s*(\d+)\s*\)?\s", IC)
        If top.Success Then s = "SELECT " & s.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
        If Regex.IsMatch(s, "^CREATE\s+TABLE\b", IC) Then
            s = Regex.Replace(s, "\b(n?varchar|n?char|n?text)\b(\s*\(\s*\d+\s*\))?", "$0 COLLATE NOCASE", IC)
        End If
        wynik.Add(s)
    End Sub

    ''' <summary>Named arguments of an EXEC text: @name = 'text' or number.</summary>
    Public Function ArgumentyExec(tekst As String) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each m As Match In Regex.Matches(tekst, "(@\w+)\s*=\s*(?:N?'((?:[^']|'')*)'|([-\d.]+))", IC)
            d(m.Groups(1).Value) = If(m.Groups(2).Success, m.Groups(2).Value.Replace("''", "'"), m.Groups(3).Value)
        Next
        Return d
    End Function

    ''' <summary>
    ''' dbo.spxTwEwid_Select: goods of warehouse @magId whose symbol, name or a barcode contain the
    ''' words of @search (all of them when @warand = 1, any otherwise), without those out of stock
    ''' when @stzero = 0 (stock less reservations when @rezerw = 1), at most @count rows, best
    ''' matches first (Rank 1 = the symbol itself, 2 = symbol starts so, 3 = name starts so, 4 = other).
    ''' </summary>
    Public Function SpxTwEwidSelect(con As SqliteConnection, arg As Dictionary(Of String, Object)) As SqliteCommand
        Dim A = Function(n As String, d As Object) If(arg.ContainsKey(n) AndAlso Not IsDBNull(arg(n)), arg(n), d)
        Dim cmd = con.CreateCommand()
        Dim szukaj = CStr(A("@search", "")).Trim
        Dim warunki As New List(Of String)
        For Each slowo In szukaj.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim p = "@w" & warunki.Count
            warunki.Add($"(t.tw_Symbol LIKE {p} OR t.tw_Nazwa LIKE {p} OR t.tw_PodstKodKresk LIKE {p} OR EXISTS (SELECT 1 FROM tw_KodKreskowy k WHERE k.kk_IdTowar = t.tw_Id AND k.kk_Kod LIKE {p}))")
            cmd.Parameters.Add(New SqliteParameter(p, "%" & slowo & "%"))
        Next
        If warunki.Count = 0 Then warunki.Add("0")
        Dim stan = If(CInt(A("@rezerw", 0)) = 1, "s.st_Stan - IFNULL(s.st_StanRez, 0)", "s.st_Stan")
        cmd.CommandText = "SELECT t.tw_Id, t.tw_Symbol, t.tw_Nazwa, t.tw_Symbol || ' - ' || t.tw_Nazwa AS tw_Desc, s.st_Stan, " &
            "CASE WHEN t.tw_Symbol = @s THEN 1 WHEN t.tw_Symbol LIKE @s || '%' THEN 2 WHEN t.tw_Nazwa LIKE @s || '%' THEN 3 ELSE 4 END AS Rank " &
            "FROM tw__Towar t JOIN tw_Stan s ON s.st_TowId = t.tw_Id AND s.st_MagId = @mag " &
            "WHERE (" & String.Join(If(CInt(A("@warand", 1)) = 1, " AND ", " OR "), warunki) & ")" &
            If(CInt(A("@stzero", 1)) = 0, " AND " & stan & " > 0", "") &
            " ORDER BY Rank, t.tw_Symbol LIMIT @ile"
        cmd.Parameters.Add(New SqliteParameter("@s", szukaj))
        cmd.Parameters.Add(New SqliteParameter("@mag", CInt(A("@magId", 1))))
        cmd.Parameters.Add(New SqliteParameter("@ile", CInt(A("@count", 20))))
        Return cmd
    End Function
End Module
