Imports System.Data
Imports System.Data.SqlClient
Imports Xunit

' The program's SQL texts through SqlClient on the SQL Server stand-in (started by the test script).
Public Class SqlServerTests
    ''' <summary>
    ''' SqlDataAdapter uses the open connection from Polacz and leaves it open. Column types come
    ''' from the result schema the server sends.
    ''' </summary>
    Private Shared Function Wypelnij(c As SqlConnection, sql As String) As DataTable
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(sql, c)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Asserts the .NET type of each named column. A name missing from the table makes Columns(k)
    ''' Nothing, so the check fails with an exception rather than an assertion message.
    ''' </summary>
    Private Shared Sub Typy(dt As DataTable, typ As Type, ParamArray kolumny As String())
        For Each k In kolumny
            Assert.Equal(typ, dt.Columns(k).DataType)
        Next
    End Sub

    <Fact>
    Public Sub LoadInitialDataAndReloadTowaryFillTablesWithTheTypesTheCodeReads()
        Using c = Polacz()
            Dim dt = Wypelnij(c, "SELECT twp_Nazwa1, twp_Nazwa2, twp_Nazwa3, twp_Nazwa4, twp_Nazwa5, twp_Nazwa6, twp_Nazwa7, twp_Nazwa8 from tw_parametr")
            Assert.Equal("Gwarancja", dt.Rows(0)("twp_Nazwa1"))
            Assert.Single(Wypelnij(c, "SELECT khp_Nazwa1, khp_Nazwa2, khp_Nazwa3, khp_Nazwa4, khp_Nazwa5, khp_Nazwa6, khp_Nazwa7, khp_Nazwa8 from kh_parametrG").Rows)
            dt = Wypelnij(c, "SELECT vat_id, vat_symbol, vat_stawka FROM dbo.tw_Parametr INNER JOIN dbo.sl_stawkaVAT ON twp_StawkaVAT=vat_id WHERE twp_id=1")
            Assert.Equal("23", dt.Rows(0)("vat_symbol"))
            ' bit columns must come back as Boolean and int columns as Integer, because the
            ' program reads them as those types.
            dt = Wypelnij(c, "SELECT dkp_InsxTwSortuj, dkp_InsxTwWarunekAnd, dkp_InsxLiczbaPozTw, dkp_InsxTwBezZerowych, dkp_InsxTwRezerwacje FROM dbo.dok_Parametr WHERE dkp_Typ=1 and dkp_Podtyp=0")
            Typy(dt, GetType(Boolean), "dkp_InsxTwSortuj", "dkp_InsxTwWarunekAnd", "dkp_InsxTwBezZerowych", "dkp_InsxTwRezerwacje")
            Typy(dt, GetType(Integer), "dkp_InsxLiczbaPozTw")

            Dim firmy = Wypelnij(c, "SELECT * from kh__kontrahent")
            Typy(firmy, GetType(Integer), "kh_Id", "kh_Rodzaj", "kh_idFormaP")
            ' Find needs a view sorted on the searched column and returns -1 when a symbol is
            ' absent. The symbol is passed as the failure message.
            Dim dv As New DataView(firmy) With {.Sort = "kh_symbol"}
            For Each s In {"ACTION", "TORSALIN", "MAXCOMP", "YAMO", "ALSO", "AB"}
                Assert.True(dv.Find(s) >= 0, s)
            Next
            dt = Wypelnij(c, "SELECT * from dbo.sl_StawkaVAT WHERE vat_CzyWidoczna=1")
            ' The query has no ORDER BY, so this check relies on the order the server returns the
            ' visible rates in.
            Assert.Equal({"23", "8", "5", "0", "zw", "oo"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("vat_Symbol"))))
            Typy(dt, GetType(Integer), "vat_id")
            Typy(dt, GetType(Decimal), "vat_Stawka")
            Typy(dt, GetType(Boolean), "vat_CzyWidoczna")
            dt = Wypelnij(c, "SELECT * from dbo.sl_FormaPlatnosci")
            Assert.Equal(14, dt.Select("fp_nazwa='przelew'")(0)("fp_termin"))
            dt = Wypelnij(c, "SELECT * from tw_parametr")
            Assert.Equal({"Detaliczna", "Hurtowa", "Specjalna"}, {dt.Rows(0)("twp_NazwaCeny1"), dt.Rows(0)("twp_NazwaCeny2"), dt.Rows(0)("twp_NazwaCeny3")})
            ' The three tables are joined through the WHERE clause alone. Exactly one row must
            ' come back for address 1 of type 8.
            dt = Wypelnij(c, "SELECT pd_licEmail, adr_Nazwa, adr_NazwaPelna, adr_Adres, adr_Kod, adr_Miejscowosc, pd_NIPUE, pd_OpisDzialalnosci as ILNSeller, adr_nip, pd_TypKsiegowosci, pa_KodPanstwaUE as adr_Panstwo from sl_Panstwo, adr__Ewid, pd__podmiot where adr_id=1 And adr_TypAdresu=8 And adr_IdPanstwo=pa_Id")
            Assert.Single(dt.Rows)
            Assert.Equal("111-11-11-111", dt.Rows(0)("adr_nip"))
            Assert.Equal("PL", dt.Rows(0)("adr_Panstwo"))
            Typy(Wypelnij(c, "SELECT * from tw_cena"), GetType(Decimal), "tc_CenaNetto0")

            ' ReloadTowary for warehouse 1
            Dim towary = Wypelnij(c, "SELECT tw_id, tw_rodzaj, tw_symbol, tw_nazwa, tw_opis, tw_DostSymbol, vat_Stawka as tw_vat, tw_idVatZak as tw_idVAT, " +
                                  "tw_PodstKodKresk, tc_CenaNetto0, tw_JednMiary, tw_Pole1, tw_Pole2, tw_Pole3, tw_Pole4, tw_Pole5, tw_Pole6, tw_Pole7, tw_Pole8, st_stan, 0 as tw_update, 0 as tw_new, tw_MechanizmPodzielonejPlatnosci, tw_GrupaJpkVat " +
                                  "FROM dbo.tw__Towar T INNER JOIN dbo.sl_StawkaVAT V ON V.vat_id=T.tw_idVatZak INNER JOIN dbo.tw_Stan S ON (S.st_MagId=1  and S.st_TowId=T.tw_id)" +
                                  " INNER JOIN dbo.tw_Cena C ON T.tw_id=C.tc_IdTowar")
            Assert.True(towary.Rows.Count >= 10)
            Typy(towary, GetType(Integer), "tw_id", "tw_rodzaj", "tw_idVAT", "tw_update", "tw_new", "tw_GrupaJpkVat")
            Typy(towary, GetType(Decimal), "tw_vat", "tc_CenaNetto0", "st_stan")
            Typy(towary, GetType(Boolean), "tw_MechanizmPodzielonejPlatnosci")
            Typy(towary, GetType(String), "tw_symbol", "tw_nazwa", "tw_PodstKodKresk", "tw_Pole1")
            Dim lista = Wypelnij(c, "SELECT tw_symbol, tw_nazwa, st_stan FROM tw_Stan, tw__towar WHERE st_MagId=1 AND st_TowId=tw_id ORDER BY tw_symbol")
            Dim symbole = lista.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("tw_symbol"))).ToList
            ' The server's ORDER BY must agree with ordinal comparison for these symbols, where
            ' uppercase sorts before lowercase and digits before letters.
            Assert.Equal(symbole.OrderBy(Function(s) s, StringComparer.Ordinal), symbole)
        End Using
    End Sub

    <Fact>
    Public Sub CreateTableTwdpThenMappingsAreSavedReadAndDeletedInTransactions()
        Using c = Polacz()
            Dim trans = c.BeginTransaction
            Dim cmd As New SqlCommand With {.Connection = c, .Transaction = trans}
            ' The drop and create run in one transaction, and the primary key is added in the same
            ' one. The commit makes the empty table visible to the queries that follow.
            cmd.CommandText = "if exists (select * from sysobjects where id = object_id('[dbo].[ralsaza_twdp_dopasuj]') and xtype = 'U')" &
                "drop table [dbo].[ralsaza_twdp_dopasuj]" & vbNewLine & "CREATE TABLE [dbo].[ralsaza_twdp_dopasuj] (" &
                "[twdp_id] [int] NOT NULL ,[twdp_symbol_kh] [varchar] (30) NOT NULL ,[twdp_nazwa_kh] [varchar] (70) NOT NULL ,[twdp_twid] [int] NOT NULL" &
                ") ON [PRIMARY]" & vbNewLine
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[ralsaza_twdp_dopasuj] ADD" & vbNewLine &
                "CONSTRAINT [PK___twdp_id] PRIMARY KEY  CLUSTERED ([twdp_id])  ON [PRIMARY]" & vbNewLine
            cmd.ExecuteNonQuery()
            trans.Commit()
            Assert.Empty(Wypelnij(c, "Select * from dbo.ralsaza_twdp_dopasuj").Rows)
            ' The ins_ident row is added only when missing, so repeated runs still find exactly
            ' one.
            If Wypelnij(c, "SELECT * FROM dbo.ins_ident WHERE ido_nazwa='ralsaza_twdp_dopasuj'").Rows.Count = 0 Then
                Call New SqlCommand("INSERT INTO ins_ident (ido_wartosc, ido_nazwa, ido_minIdValue) VALUES (1, 'ralsaza_twdp_dopasuj', 0)", c).ExecuteNonQuery()
            End If
            Assert.Single(Wypelnij(c, "SELECT * FROM dbo.ins_ident WHERE ido_nazwa='ralsaza_twdp_dopasuj'").Rows)

            ' dodaj_powiazanie_kodow_zewn: supplier code MX-1 of product 5, then the same id again
            Dim Dodaj = Function(id As Integer) As Integer
                            ' The id is concatenated into the text while the code and name go in
                            ' as parameters. The name's embedded quote and Polish characters check
                            ' that parameter passing keeps them intact.
                            Dim ins As New SqlCommand("INSERT INTO ralsaza_twdp_dopasuj (twdp_id, twdp_symbol_kh, twdp_nazwa_kh, twdp_twid) VALUES (" & id & ", @symbol_kh, @nazwa_kh,5)", c)
                            ins.Parameters.AddWithValue("@symbol_kh", "MX-1")
                            ins.Parameters.AddWithValue("@nazwa_kh", "Monitor 24"" zewnętrzny")
                            Return ins.ExecuteNonQuery()
                        End Function
            Assert.Equal(1, Dodaj(2))
            ' A second row with id 2 violates the primary key added above, so SqlClient raises
            ' SqlException.
            Assert.Throws(Of SqlException)(Function() Dodaj(2))

            ' PodajMapowanieKodowZewnetrznych: saved mapping, then EAN as base code and as extra code
            Dim dt = Wypelnij(c, "SELECT twdp_symbol_kh as ZEWN_KOD, tw_symbol as SUB_KOD, twdp_twid FROM dbo.ralsaza_twdp_dopasuj TD " &
                                 "INNER JOIN dbo.tw__towar T ON TD.twdp_twid=T.tw_id WHERE twdp_symbol_kh='MX-1'")
            Assert.Equal({"MX-1", "MON-24"}, {dt.Rows(0)("ZEWN_KOD"), dt.Rows(0)("SUB_KOD")})
            Assert.Equal(GetType(Integer), dt.Columns("twdp_twid").DataType)
            ' One EAN is a base code and the other an extra barcode; both must lead to product 3.
            ' UNION ALL would return two rows if one EAN matched both branches, which Single rules
            ' out.
            For Each ean In {"5901234003339", "5901234011105"}
                dt = Wypelnij(c, "SELECT 'MX-2' as ZEWN_KOD, tw_Symbol as SUB_KOD, tw_id FROM dbo.tw__Towar WHERE tw_PodstKodKresk='" & ean & "'" & vbCrLf &
                                 "UNION ALL SELECT 'MX-2' as ZEWN_KOD, T.tw_Symbol, T.tw_id FROM dbo.tw_KodKreskowy TK " &
                                 "INNER JOIN dbo.tw__Towar T ON T.tw_id=TK.kk_IdTowar WHERE TK.kk_Kod='" & ean & "'")
                Assert.Single(dt.Rows)
                Assert.Equal({"MX-2", "MYSZ-BT"}, {dt.Rows(0)("ZEWN_KOD"), dt.Rows(0)("SUB_KOD")})
                Assert.Equal(3, dt.Rows(0)("tw_id"))
            Next

            ' fm_PoprawPowiazania: a rolled-back delete keeps the mapping, a committed one removes it
            For Each zatwierdz In {False, True}
                ' Each pass uses its own transaction. The rolled-back first pass leaves the row in
                ' place, so the committed second pass again deletes exactly one row.
                Dim t = c.BeginTransaction()
                Dim del As New SqlCommand("DELETE FROM dbo.ralsaza_twdp_dopasuj WHERE twdp_twid=@twdp_twid", c, t)
                del.Parameters.AddWithValue("@twdp_twid", 5)
                Assert.Equal(1, del.ExecuteNonQuery())
                If zatwierdz Then t.Commit() Else t.Rollback()
                Assert.Equal(If(zatwierdz, 0, 1), Wypelnij(c, "SELECT * FROM dbo.ralsaza_twdp_dopasuj").Rows.Count)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsRefused()
        Dim ex = Assert.Throws(Of SqlException)(Sub() Call New SqlConnection(Polaczenie.Replace("Sfera2026", "zle")).Open())
        ' 18456 is SQL Server's error number for a failed login.
        Assert.Equal(18456, ex.Number)
    End Sub
End Class
