Imports System.IO
Imports TelnoRoCom
Imports Xunit

Public Class DeszyfrujSzyfrujTests
    ''' <summary>
    ''' Every compression and every reader gets this program number, and a file made under 6 is
    ''' expected to be refused when it is opened under 7.
    ''' </summary>
    Private Const Program As Int16 = 6

    ''' <summary>
    ''' Each test gets a fresh folder under the temp path, named by a new GUID, so tests never see
    ''' each other's files; nothing here removes the folder afterwards.
    ''' </summary>
    Private Shared Function TempDir() As String
        Dim d = Path.Combine(Path.GetTempPath(), "trc_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ' Writes the text and compresses it into name & ".trc" through the library.
    Private Shared Function MakeTrc(dir As String, name As String, text As String) As String
        Dim plain = Path.Combine(dir, name)
        File.WriteAllText(plain, text)
        Assert.Equal(CShort(ERR_nr.NO_ERR), New Deszyfruj_Szyfruj().Szyfruj(plain, Program))
        ' With the plain file gone, anything a test later reads back can only have come out of the
        ' .trc file.
        File.Delete(plain)
        Return plain & ".trc"
    End Function

    <Fact>
    Public Sub CompressAndDecompressGiveTheSameBytes()
        Dim dir = TempDir()
        Dim plain = Path.Combine(dir, "dane.bin")
        ' The upper bound 20000 makes 20001 bytes, and the fixed seed 5 gives the same bytes on
        ' every run.
        Dim bytes(20000) As Byte
        Call New Random(5).NextBytes(bytes)
        File.WriteAllBytes(plain, bytes)
        Assert.Equal(CShort(ERR_nr.NO_ERR), New Deszyfruj_Szyfruj().Szyfruj(plain, Program))
        File.Delete(plain)

        Dim d = New Deszyfruj_Szyfruj(plain & ".trc", Program)
        Assert.True(d.FileCompressed)
        Assert.Equal(CShort(ERR_nr.NO_ERR), d.Deszyfruj())
        ' Decompression writes to the path without .trc, which was deleted above, so an equal read
        ' proves the round trip.
        Assert.Equal(bytes, File.ReadAllBytes(plain))
    End Sub

    <Fact>
    Public Sub ReadsANamedSectionAndAScriptSplitOnGo()
        Dim dir = TempDir()
        Dim trc = MakeTrc(dir, "skrypty.sql", String.Join(vbCrLf, {
            "**** BEGIN: PIERWSZA", "linia 1", "linia 2", "**** END: PIERWSZA",
            "**** BEGIN: SKRYPT", "CREATE TABLE a (x int)", "GO", "SELECT x AS CATEGORY FROM a", "GO", "DROP TABLE b", "**** END: SKRYPT", ""}))
        Dim d = New Deszyfruj_Szyfruj(trc, Program)
        ' The marker lines are left out, and each kept line ends with CRLF, the separator the file
        ' was built with.
        Assert.Equal("linia 1" & vbCrLf & "linia 2" & vbCrLf, d.CzytajSekcjeDanych("PIERWSZA"))
        ' Only a line of its own "GO" ends a batch, not the letters inside a word.
        Assert.Equal({"CREATE TABLE a (x int)", "SELECT x AS CATEGORY FROM a", "DROP TABLE b"}, d.CzytajSkryptSQL("SKRYPT"))
    End Sub

    <Fact>
    Public Sub ScriptCatalogueFindsTheScriptForAVersion()
        Dim dir = TempDir()
        Dim trc = MakeTrc(dir, "katalog.sql", String.Join(vbCrLf, {
            "**** BEGIN: DEKLARACJA_SKRYPTOW_POZYCJA", "1,6000,6499,FUN_STARA,FUN_STARA_P", "1,6500,9999,FUN_NOWA,FUN_NOWA_P", "**** END: DEKLARACJA_SKRYPTOW_POZYCJA",
            "**** BEGIN: DEKLARACJA_SKRYPTOW", "1,Funkcja", "**** END: DEKLARACJA_SKRYPTOW",
            "**** BEGIN: FUN_NOWA", "SELECT 1", "GO", "SELECT 2", "**** END: FUN_NOWA", ""}))
        Dim s = New Skrypty_SQL()
        Assert.True(s.Init_Skrypty_SQL_Tabele(trc, CByte(Program)))
        ' 6600 falls in the 6500 to 9999 row, so that row's fourth field comes back. On the next
        ' line, 6499 is the first row's upper bound and still counts as inside it, and True picks
        ' the fifth field.
        Assert.Equal("FUN_NOWA", s.znajdz_wersje_skryptu(False, 6600, 1))
        Assert.Equal("FUN_STARA_P", s.znajdz_wersje_skryptu(True, 6499, 1))
        Assert.Equal({"SELECT 1", "SELECT 2"}, s.CzytajSkrpytSQL("FUN_NOWA"))
    End Sub

    <Fact>
    Public Sub ErrorPathsAreReported()
        Dim dir = TempDir()
        ' Missing file.
        Assert.Equal(CShort(ERR_nr.NO_FILE), New Deszyfruj_Szyfruj().Szyfruj(Path.Combine(dir, "brak.txt"), Program))
        ' Opening a missing file does not throw; the error code is kept in BladNr.
        Assert.Equal(CShort(ERR_nr.NO_FILE), New Deszyfruj_Szyfruj(Path.Combine(dir, "brak.trc"), Program).BladNr)

        Dim trc = MakeTrc(dir, "a.txt", "tekst")
        ' A file made for another program number.
        Dim inny = New Deszyfruj_Szyfruj(trc, 7)
        Assert.Equal(CShort(ERR_nr.COMPROMISED_FILE), inny.Deszyfruj())
        ' After the refused decompression, asking for a section gives an empty string rather than
        ' failing.
        Assert.Equal("", inny.CzytajSekcjeDanych("X"))
        ' Compressing an already compressed file.
        Assert.Equal(CShort(ERR_nr.PREV_COMPRESSED), New Deszyfruj_Szyfruj().Szyfruj(trc, Program))
        ' Decompressing over an existing file only with overwrite.
        File.WriteAllText(Path.Combine(dir, "a.txt"), "stary")
        Dim d = New Deszyfruj_Szyfruj(trc, Program)
        Assert.Equal(CShort(ERR_nr.DEKOMPR_FILE_ALREADY_EXISTS), d.Deszyfruj())
        ' The refused decompression leaves the existing file's text untouched.
        Assert.Equal("stary", File.ReadAllText(Path.Combine(dir, "a.txt")))
        Assert.Equal(CShort(ERR_nr.NO_ERR), d.Deszyfruj(True))
        Assert.Equal("tekst", File.ReadAllText(Path.Combine(dir, "a.txt")))
        ' A plain file has no program number.
        Assert.Equal(-1S, New Deszyfruj_Szyfruj(Path.Combine(dir, "a.txt"), Program).FileProgramNumer)
        ' A file another program holds open is an I/O error, both to compress and to read.
        d = New Deszyfruj_Szyfruj(trc, Program)
        ' FileShare.None keeps everyone else off the file until End Using. d is built before the
        ' lock is taken, so the error checked below arises from the section read made while the
        ' file is locked.
        Using New FileStream(trc, FileMode.Open, FileAccess.Read, FileShare.None)
            Assert.Equal(CShort(ERR_nr.COMPRESS_IO_REASON), New Deszyfruj_Szyfruj().Szyfruj(trc, Program))
            Assert.Equal("", d.CzytajSekcjeDanych("X"))
            ' The failed read is recorded on d with the same code as the failed compression.
            Assert.Equal(CShort(ERR_nr.COMPRESS_IO_REASON), d.BladNr)
        End Using
    End Sub
End Class
