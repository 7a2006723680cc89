' TDS side of the stand-in for Microsoft SQL Server: one client connection (PRELOGIN, LOGIN7, SQL
' batches, RPC of sp_executesql, transaction manager requests) answered from its SQLite database.
Imports System.Globalization
Imports System.Net.Sockets

Class Polaczenie
    Private Shared ReadOnly Cp1250 As Encoding = Encoding.GetEncoding(1250)
    Private Shared ReadOnly Sortowanie As Byte() = {&H15, &H4, &HD0, 0, 0}  ' Polish_CI_AS (LCID 0x415, code page 1250)
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Klient As TcpClient, Strumien As NetworkStream
    Private ReadOnly Wy As New MemoryStream, W As BinaryWriter
    Private RozmiarPakietu As Integer = 4096, Baza As SqliteConnection
    Private NrTransakcji As Long, WTransakcji As Boolean

    Sub New(k As TcpClient)
        Klient = k
        Strumien = k.GetStream()
        W = New BinaryWriter(Wy, Encoding.Unicode)
    End Sub

    Sub Obsluz()
        Try
            Do
                Dim typ As Byte, reset As Boolean, dalej = True
                Dim dane = CzytajKomunikat(typ, reset)
                If dane Is Nothing Then Exit Do
                Dim r As New BinaryReader(New MemoryStream(dane), Encoding.Unicode)
                If reset AndAlso WTransakcji Then Sqlite("ROLLBACK")
                If reset Then EnvChange(18, {0}, {0})
                If typ = 1 OrElse typ = 3 OrElse typ = 14 Then r.BaseStream.Position = r.ReadUInt32()  ' ALL_HEADERS
                Select Case typ
                    Case 18  ' PRELOGIN: VERSION 15.0.2000, ENCRYPTION not supported, INSTOPT 0, MARS off
                        W.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2, 0, 0})
                    Case 16 : dalej = Login(dane)
                    Case 1 : WykonajTsql(Encoding.Unicode.GetString(r.ReadBytes(dane.Length)), Nothing, False)
                    Case 3 : Rpc(r)
                    Case 14 : Transakcja(r)
                    Case 6 : Done(&H20, 0, 0)  ' attention: acknowledged
                End Select
                Wyslij()
                If Not dalej Then Exit Do
            Loop
        Catch ex As Exception
            If TypeOf ex IsNot IOException Then Console.WriteLine(ex)
        Finally
            If Baza IsNot Nothing Then Baza.Dispose()
            Klient.Close()
        End Try
    End Sub

    Private Function CzytajKomunikat(ByRef typ As Byte, ByRef reset As Boolean) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte
        Do
            If Not Czytaj(h) Then Return Nothing
            If ms.Length = 0 Then typ = h(0) : reset = (h(1) And 8) <> 0
            Dim b(h(2) * 256 + h(3) - 9) As Byte
            If Not Czytaj(b) Then Return Nothing
            ms.Write(b, 0, b.Length)
            If (h(1) And 1) = 1 Then Return ms.ToArray
        Loop
    End Function

    Private Function Czytaj(b As Byte()) As Boolean
        Dim p = 0
        While p < b.Length
            Dim n = Strumien.Read(b, p, b.Length - p)
            If n <= 0 Then Return False
            p += n
        End While
        Return True
    End Function

    ''' <summary>Sends the tokens written so far as one message, split into packets.</summary>
    Private Sub Wyslij()
        W.Flush()
        Dim dane = Wy.ToArray, p = 0, nr = 1
        Wy.SetLength(0)
        Do
            Dim n = Math.Min(RozmiarPakietu - 8, dane.Length - p)
            Dim h As Byte() = {4, CByte(If(p + n >= dane.Length, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, CByte(nr And 255), 0}
            Strumien.Write(h, 0, 8)
            Strumien.Write(dane, p, n)
            p += n : nr += 1
        Loop While p < dane.Length
    End Sub

    Private Function Login(b As Byte()) As Boolean
        RozmiarPakietu = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(b, 8)))
        Dim Pole = Function(o As Integer) b.Skip(BitConverter.ToUInt16(b, o)).Take(BitConverter.ToUInt16(b, o + 2) * 2).ToArray
        Dim uzytkownik = Encoding.Unicode.GetString(Pole(40))
        Dim haslo = Encoding.Unicode.GetString(Pole(44).Select(Function(x) CByte((((x Xor &HA5) << 4) Or ((x Xor &HA5) >> 4)) And 255)).ToArray)
        Dim nazwa = Encoding.Unicode.GetString(Pole(68))
        ' If LOGIN7 names no database, the stub opens the first entry of Bazy, whereas SQL Server
        ' opens the login's default database.
        If nazwa = "" Then nazwa = Bazy(0)
        Dim nazwaBazy = Bazy.FirstOrDefault(Function(n) String.Equals(n, nazwa, StringComparison.OrdinalIgnoreCase))
        Dim haslaZgodne = Loginy.ContainsKey(uzytkownik) AndAlso Loginy(uzytkownik) = haslo
        If haslaZgodne AndAlso nazwaBazy Is Nothing Then Blad(4060, 11, $"Cannot open database ""{nazwa}"" requested by the login. The login failed.")
        If Not haslaZgodne OrElse nazwaBazy Is Nothing Then
            Blad(18456, 14, $"Login failed for user '{uzytkownik}'.")
            Done(2, 0, 0)
            Return False
        End If
        Try
            Baza = OtworzBaze(nazwaBazy)
        Catch ex As Exception
            Blad(4060, 11, $"Cannot open database ""{nazwa}"": {ex.Message.Replace(vbLf, " ")}")
            Done(2, 0, 0)
            Return False
        End Try
        EnvChange(1, BStr(nazwaBazy), BStr("master"))
        EnvChange(7, New Byte() {5}.Concat(Sortowanie).ToArray, {0})
        Dim prog = "Microsoft SQL Server"
        ' LOGINACK always reports TDS 7.4 and server version 15.0.2000, whatever TDS version the
        ' client requested, whereas SQL Server answers with the version it agrees on with the
        ' client, which can be lower.
        W.Write(CByte(&HAD)) : W.Write(CUShort(10 + prog.Length * 2)) : W.Write(CByte(1))
        W.Write(New Byte() {&H74, 0, 0, 4}) : W.Write(BStr(prog)) : W.Write(New Byte() {15, 0, 7, &HD0})
        EnvChange(4, BStr(RozmiarPakietu.ToString), BStr("4096"))
        Done(0, 0, 0)
        Return True
    End Function

    Private Sub Rpc(r As BinaryReader)
        Dim dl = r.ReadUInt16(), proc As String
        ' Only procedure ID 10 (sp_executesql) is recognised; other well-known IDs such as
        ' sp_prepare or sp_execute become "?" and fail with error 2812, though SQL Server runs
        ' them.
        If dl = &HFFFF Then proc = If(r.ReadUInt16() = 10, "sp_executesql", "?") Else proc = Encoding.Unicode.GetString(r.ReadBytes(dl * 2))
        r.ReadUInt16()
        Dim par As New List(Of KeyValuePair(Of String, Object))
        While r.BaseStream.Position < r.BaseStream.Length
            Dim nazwa = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            ' The parameter status flags are skipped, so output parameters are never sent back in
            ' RETURNVALUE tokens as SQL Server would send them.
            r.ReadByte()
            par.Add(New KeyValuePair(Of String, Object)(If(nazwa.StartsWith("@") OrElse nazwa = "", nazwa, "@" & nazwa), CzytajWartosc(r)))
        End While
        Dim parametry As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        proc = Regex.Replace(proc, "^(\[?dbo\]?\.)", "", RegexOptions.IgnoreCase).Trim("["c, "]"c)
        If proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            For Each p In par.Skip(2) : parametry(p.Key) = p.Value : Next
            WykonajTsql(CStr(par(0).Value), parametry, True)
        ElseIf proc.Equals("spxTwEwid_Select", StringComparison.OrdinalIgnoreCase) Then
            For Each p In par : parametry(p.Key) = p.Value : Next
            WykonajTsql(Nothing, parametry, True)
        Else
            Blad(2812, 16, $"Could not find stored procedure '{proc}'.")
            Done(2, 0, 0, &HFE)
        End If
    End Sub

    Private Function CzytajWartosc(r As BinaryReader) As Object
        Dim typ = r.ReadByte()
        Select Case typ
            Case &H26, &H68, &H6D, &H6E, &H6F  ' INTN, BITN, FLTN, MONEYN, DATETIMN
                r.ReadByte()
                Dim n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Select Case typ
                    Case &H26 : Return If(n = 1, CObj(r.ReadByte()), If(n = 2, CObj(r.ReadInt16()), If(n = 4, CObj(r.ReadInt32()), CObj(r.ReadInt64()))))
                    Case &H68 : Return r.ReadByte() <> 0
                    Case &H6D : Return If(n = 4, CDbl(r.ReadSingle()), r.ReadDouble())
                    Case &H6E
                        If n = 4 Then Return r.ReadInt32() / 10000D
                        Dim hi As Long = r.ReadInt32()
                        Return ((hi << 32) Or r.ReadUInt32()) / 10000D
                    Case Else
                        If n = 4 Then Return New Date(1900, 1, 1).AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16())
                        Return New Date(1900, 1, 1).AddDays(r.ReadInt32()).AddMilliseconds(Math.Round(r.ReadUInt32() / 0.3))
                End Select
            Case &H6A, &H6C  ' DECIMALN, NUMERICN
                r.ReadBytes(2)
                Dim skala = r.ReadByte(), n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim plus = r.ReadByte() = 1, b = r.ReadBytes(n - 1)
                ReDim Preserve b(15)
                Return New Decimal(BitConverter.ToInt32(b, 0), BitConverter.ToInt32(b, 4), BitConverter.ToInt32(b, 8), Not plus, skala)
            Case &HE7, &HA7, &HEF, &HAF, &HA5, &HAD  ' NVARCHAR, VARCHAR, NCHAR, CHAR, VARBINARY, BINARY
                Dim max = r.ReadUInt16(), b As Byte()
                If typ <> &HA5 AndAlso typ <> &HAD Then r.ReadBytes(5)
                If max = &HFFFF Then
                    b = CzytajPlp(r)
                Else
                    Dim n = r.ReadUInt16()
                    b = If(n = &HFFFF, Nothing, r.ReadBytes(n))
                End If
                If b Is Nothing Then Return DBNull.Value
                If typ = &HA5 OrElse typ = &HAD Then Return b
                Return If(typ = &HE7 OrElse typ = &HEF, Encoding.Unicode, Cp1250).GetString(b)
            Case &H63, &H23  ' NTEXT, TEXT
                r.ReadBytes(9)
                Dim n = r.ReadInt32()
                If n = -1 Then Return DBNull.Value
                Return If(typ = &H63, Encoding.Unicode, Cp1250).GetString(r.ReadBytes(n))
        End Select
        ' A parameter of any other type, such as uniqueidentifier, date or datetime2, throws here;
        ' nothing in Rpc catches it, so Obsluz closes the connection, whereas SQL Server accepts
        ' these types.
        Throw New NotSupportedException("Parameter type 0x" & Hex(typ) & " is not supported.")
    End Function

    Private Function CzytajPlp(r As BinaryReader) As Byte()
        If r.ReadUInt64() = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = r.ReadInt32()
            If n = 0 Then Return ms.ToArray
            ms.Write(r.ReadBytes(n), 0, n)
        Loop
    End Function

    Private Sub Transakcja(r As BinaryReader)
        Try
            ' Only begin, commit and rollback are handled, and the isolation level and transaction
            ' name in the request are ignored; other requests, such as save points, get a plain
            ' DONE and change nothing, unlike SQL Server.
            Select Case r.ReadUInt16()
                Case 5
                    Sqlite("BEGIN") : NrTransakcji += 1
                    EnvChange(8, New Byte() {8}.Concat(BitConverter.GetBytes(NrTransakcji)).ToArray, {0})
                Case 7
                    Sqlite("COMMIT")
                    EnvChange(9, {0}, New Byte() {8}.Concat(BitConverter.GetBytes(NrTransakcji)).ToArray)
                Case 8
                    If WTransakcji Then Sqlite("ROLLBACK")
                    EnvChange(10, {0}, New Byte() {8}.Concat(BitConverter.GetBytes(NrTransakcji)).ToArray)
            End Select
            Done(0, 0, 0)
        Catch ex As Exception
            Blad(50000, 16, ex.Message)
            Done(2, 0, 0)
        End Try
    End Sub

    Private Sub Sqlite(sql As String)
        Wykonaj(Baza, sql)
        WTransakcji = sql = "BEGIN"
    End Sub

    ''' <summary>Runs a batch (or, for RPC, the statement of sp_executesql with its parameters, or the
    ''' procedure spxTwEwid_Select when sql is Nothing) and writes its results.</summary>
    Private Sub WykonajTsql(sql As String, par As Dictionary(Of String, Object), rpc As Boolean)
        Dim tok As Byte = If(rpc, &HFF, &HFD), poz = Wy.Length
        Try
            Dim exec = Regex.Match(If(sql, ""), "^\s*EXEC(?:UTE)?\s+(?:dbo\.)?spxTwEwid_Select\b(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If sql Is Nothing OrElse exec.Success Then
                Using cmd = SpxTwEwidSelect(Baza, If(sql Is Nothing, par, ArgumentyExec(exec.Groups(1).Value)))
                    Wynik(cmd, rpc, tok)
                End Using
            Else
                Dim polecenia = NaSqlite(sql)
                If polecenia.Count = 0 AndAlso Not rpc Then Done(0, 0, 0)
                For i = 0 To polecenia.Count - 1
                    poz = Wy.Length
                    Using cmd = Baza.CreateCommand()
                        cmd.CommandText = polecenia(i)
                        If par IsNot Nothing Then
                            For Each p In par : cmd.Parameters.Add(New SqliteParameter(p.Key, p.Value)) : Next
                        End If
                        Wynik(cmd, rpc OrElse i < polecenia.Count - 1, tok)
                    End Using
                Next
            End If
        Catch ex As Exception
            Wy.SetLength(poz) : Wy.Position = poz
            ' Every failure is reported as message 50000 with severity 16 and SQLite's text,
            ' whereas SQL Server sends the number and severity of the actual error.
            Blad(50000, 16, ex.Message.Replace(vbLf, " "))
            Done(2, 0, 0, If(rpc, CByte(&HFE), CByte(&HFD)))
            Return
        End Try
        If rpc Then
            W.Write(CByte(&H79)) : W.Write(0)  ' RETURNSTATUS 0
            Done(0, 0, 0, &HFE)
        End If
    End Sub

    ''' <summary>Runs one statement: a result set with its column types, or the rows affected.</summary>
    Private Sub Wynik(cmd As SqliteCommand, dalej As Boolean, tok As Byte)
        Dim st = If(dalej, 1, 0)
        Using rd = cmd.ExecuteReader()
            If rd.FieldCount = 0 Then
                Dim kod = Array.IndexOf({"INSERT", "DELETE", "UPDATE"}, cmd.CommandText.Split({" "c, vbCr(0), vbLf(0)}, 2)(0).ToUpper)
                If kod >= 0 Then Done(st Or &H10, &HC3 + kod, rd.RecordsAffected, tok) Else Done(st, 0, 0, tok)
                Return
            End If
            Dim wiersze As New List(Of Object())
            While rd.Read()
                Dim v(rd.FieldCount - 1) As Object
                rd.GetValues(v)
                wiersze.Add(v)
            End While
            ' SQL Server names a column as the select list spells it; SQLite gives the declared spelling.
            Dim lista = Regex.Match(cmd.CommandText, "^.*?\bFROM\b", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Value
            Dim kol = Enumerable.Range(0, rd.FieldCount).Select(Function(j)
                                                                    Dim m = Regex.Match(lista, "(?<![\w@])" & Regex.Escape(rd.GetName(j)) & "(?!\w)", RegexOptions.IgnoreCase)
                                                                    Return New Kolumna(If(m.Success, m.Value, rd.GetName(j)), rd.GetDataTypeName(j), wiersze.Select(Function(x) x(j)))
                                                                End Function).ToArray
            W.Write(CByte(&H81)) : W.Write(CUShort(kol.Length))  ' COLMETADATA
            For Each k In kol
                ' SQL Server sets the nullable flag only on columns that can hold NULL; here every
                ' column gets it.
                W.Write(0) : W.Write(CUShort(1))  ' user type, flags: nullable
                Select Case k.Typ
                    Case "int" : W.Write(New Byte() {&H26, 4})
                    Case "smallint" : W.Write(New Byte() {&H26, 2})
                    Case "tinyint" : W.Write(New Byte() {&H26, 1})
                    Case "bigint" : W.Write(New Byte() {&H26, 8})
                    Case "bit" : W.Write(New Byte() {&H68, 1})
                    Case "decimal" : W.Write(New Byte() {&H6A, 17, CByte(k.P), CByte(k.S)})
                    Case "money" : W.Write(New Byte() {&H6E, 8})
                    Case "float" : W.Write(New Byte() {&H6D, 8})
                    Case "real" : W.Write(New Byte() {&H6D, 4})
                    Case "datetime" : W.Write(New Byte() {&H6F, 8})
                    ' Every string column carries the same fixed Polish_CI_AS collation, whereas
                    ' SQL Server sends each column's own collation.
                    Case "varchar" : W.Write(CByte(&HA7)) : W.Write(CUShort(If(k.Plp, &HFFFF, k.Dl))) : W.Write(Sortowanie)
                    Case Else : W.Write(CByte(&HE7)) : W.Write(CUShort(If(k.Plp, &HFFFF, k.Dl * 2))) : W.Write(Sortowanie)
                End Select
                W.Write(BStr(k.Nazwa))
            Next
            For Each wiersz In wiersze
                W.Write(CByte(&HD1))  ' ROW
                For i = 0 To kol.Length - 1 : Wartosc(kol(i), wiersz(i)) : Next
            Next
            Done(st Or &H10, &HC1, wiersze.Count, tok)
        End Using
    End Sub

    Private Sub Wartosc(k As Kolumna, v As Object)
        Dim pusta = v Is Nothing OrElse IsDBNull(v)
        If k.Typ = "varchar" OrElse k.Typ = "nvarchar" Then
            Dim b = If(pusta, Nothing, If(k.Typ = "varchar", Cp1250, Encoding.Unicode).GetBytes(Convert.ToString(v, Inv)))
            If Not k.Plp Then
                W.Write(If(pusta, UShort.MaxValue, CUShort(b.Length)))
            ElseIf pusta Then
                W.Write(ULong.MaxValue)
            Else
                W.Write(CULng(b.Length))
                If b.Length > 0 Then W.Write(b.Length)
            End If
            If Not pusta Then W.Write(b)
            If k.Plp AndAlso Not pusta Then W.Write(0)
            Return
        End If
        If pusta Then W.Write(CByte(0)) : Return
        Select Case k.Typ
            Case "int" : W.Write(CByte(4)) : W.Write(Convert.ToInt32(v))
            Case "smallint" : W.Write(CByte(2)) : W.Write(Convert.ToInt16(v))
            Case "tinyint" : W.Write(CByte(1)) : W.Write(Convert.ToByte(v))
            Case "bigint" : W.Write(CByte(8)) : W.Write(Convert.ToInt64(v))
            Case "bit" : W.Write(CByte(1)) : W.Write(CByte(If(Convert.ToBoolean(v), 1, 0)))
            Case "float" : W.Write(CByte(8)) : W.Write(Convert.ToDouble(v))
            Case "real" : W.Write(CByte(4)) : W.Write(Convert.ToSingle(v))
            Case "money"
                Dim m = CLng(Decimal.Round(Convert.ToDecimal(v) * 10000D))
                W.Write(CByte(8)) : W.Write(CInt(m >> 32)) : W.Write(CUInt(m And &HFFFFFFFFL))
            Case "datetime"
                Dim d = Convert.ToDateTime(v, Inv)
                W.Write(CByte(8)) : W.Write(CInt((d.Date - New Date(1900, 1, 1)).TotalDays))
                W.Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
            Case "decimal"
                Dim bity = Decimal.GetBits(Decimal.Truncate(Decimal.Round(Convert.ToDecimal(v), k.S) * CDec(10 ^ k.S)))
                W.Write(CByte(17)) : W.Write(CByte(If(bity(3) < 0, 0, 1)))
                W.Write(bity(0)) : W.Write(bity(1)) : W.Write(bity(2)) : W.Write(0)
        End Select
    End Sub

    Private Sub Done(status As Integer, polecenie As Integer, ile As Long, Optional token As Byte = &HFD)
        W.Write(token) : W.Write(CUShort(status)) : W.Write(CUShort(polecenie)) : W.Write(ile)
    End Sub

    Private Sub EnvChange(typ As Byte, nowa As Byte(), stara As Byte())
        W.Write(CByte(&HE3)) : W.Write(CUShort(1 + nowa.Length + stara.Length))
        W.Write(typ) : W.Write(nowa) : W.Write(stara)
    End Sub

    Private Sub Blad(nr As Integer, klasa As Byte, tekst As String)
        Const Serwer = "SQLSTUB"
        W.Write(CByte(&HAA)) : W.Write(CUShort(15 + tekst.Length * 2 + Serwer.Length * 2))
        W.Write(nr) : W.Write(CByte(1)) : W.Write(klasa)
        W.Write(CUShort(tekst.Length)) : W.Write(Encoding.Unicode.GetBytes(tekst))
        W.Write(BStr(Serwer)) : W.Write(CByte(0)) : W.Write(1)
    End Sub

    Private Shared Function BStr(s As String) As Byte()
        Return New Byte() {CByte(s.Length)}.Concat(Encoding.Unicode.GetBytes(s)).ToArray
    End Function
End Class

''' <summary>A result column with the SQL Server type taken from its declared SQLite type, or from its
''' values for an expression.</summary>
Class Kolumna
    Public Nazwa, Typ As String, P As Integer = 18, S As Integer, Dl As Integer = 4000

    Sub New(nazwa As String, dekl As String, wartosci As IEnumerable(Of Object))
        Me.Nazwa = nazwa
        Dim m = Regex.Match(dekl.ToLower, "^\s*(\w+)\s*(?:\(\s*(\w+)\s*(?:,\s*(\d+))?\s*\))?")
        Typ = m.Groups(1).Value
        If m.Groups(2).Success Then
            Dl = If(m.Groups(2).Value = "max", -1, CInt(Math.Min(CLng(m.Groups(2).Value), Integer.MaxValue)))
            P = Math.Max(1, Math.Min(38, Dl))
        End If
        If m.Groups(3).Success Then S = Math.Min(P, CInt(m.Groups(3).Value))
        Select Case Typ
            Case "int", "smallint", "tinyint", "bigint", "bit", "money", "float", "real", "datetime", "varchar", "nvarchar"
            Case "integer" : Typ = "int"
            Case "decimal", "numeric" : Typ = "decimal"
            Case "smallmoney" : Typ = "money"
            Case "smalldatetime", "date" : Typ = "datetime"
            Case "char" : Typ = "varchar"
            Case "nchar" : Typ = "nvarchar"
            Case "text" : Typ = "varchar" : Dl = -1
            Case "ntext" : Typ = "nvarchar" : Dl = -1
            Case Else
                Dim v = wartosci.Where(Function(x) Not IsDBNull(x)).ToList
                If v.Count > 0 AndAlso v.All(Function(x) TypeOf x Is Long OrElse TypeOf x Is Integer) Then
                    Typ = If(v.All(Function(x) CLng(x) >= Integer.MinValue AndAlso CLng(x) <= Integer.MaxValue), "int", "bigint")
                ElseIf v.Count > 0 AndAlso v.All(Function(x) TypeOf x Is Double OrElse TypeOf x Is Long) Then
                    Typ = "float"
                Else
                    Typ = "nvarchar" : Dl = v.Select(Function(x) x.ToString.Length).DefaultIfEmpty(1).Max
                End If
        End Select
        If Dl = 0 Then Dl = 1
    End Sub

    Public ReadOnly Property Plp As Boolean
        Get
            Return Dl < 0 OrElse Dl > If(Typ = "varchar", 8000, 4000)
        End Get
    End Property
End Class
