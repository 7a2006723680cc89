' Packs a file into a ".trc" container and reads it back, either as a whole file or line by line
' from named sections. Each container starts with a 4-byte header: a marker character, "T", "R",
' and one program-number byte. A Deflate stream of the original bytes follows the header. The
' constructor or Szyfruj sets the target file, and Test_Compress fills the header-derived state
' (PCompressed, PFileProgramNr, PDeCompFileName). Deszyfruj and InitReadLine check that state
' before opening the file. Line reading needs InitReadLine first; after that, ReadCompreeedLine
' pulls bytes through CzytajZnak and CofnijZnak, and CloseReadLine ends the session. Every method
' stores its status code in PBlad and also returns it.
Imports System.IO
Imports Microsoft.VisualBasic

Imports System.IO.Compression
Namespace TelnoRoCom
Public Class Deszyfruj_Szyfruj
    ''' <summary>
    ''' Open container file and its decompressor for the line-reading session; they are kept open
    ''' between calls until CloseReadLine or the next InitReadLine.
    ''' </summary>
    Private PCompressFile As FileStream = Nothing
    Private PDecompress As DeflateStream = Nothing

    ''' <summary>
    ''' VB array bounds are inclusive, so each buffer holds 4097 bytes; all reads request buf.Length
    ''' bytes.
    ''' </summary>
    Dim buf(4096) As Byte
    Dim bufPrev(4096) As Byte
    Dim bufNext(4096) As Byte
    Dim fi As FileInfo = Nothing

    ''' <summary>
    ''' Set by CofnijZnak after it steps back into the previous buffer, so that CzytajZnak switches
    ''' to bufNext before it decompresses more data.
    ''' </summary>
    Private PNextBuffer As Boolean = False
    Dim buf_len, bufPrev_len, bufNext_len, buf_pos, bufNext_pos, bufPrev_pos As Integer
    'info o programie
    Private PProgramNr As Int16
    Private PFileProgramNr As Int16
    Private PCompressed As Boolean
    Private PDeCompFileName As String
    ''' <summary>
    ''' Starts True and only InitReadLine clears it, so CzytajZnak returns -1 until a reading
    ''' session has been opened.
    ''' </summary>
    Private PEof As Boolean          'End Of File - uzywane do odczytu skompresowanego pliku
    Private PBlad As Int16
    ReadOnly Property BladNr() As Int16
        Get
            Return PBlad
        End Get
    End Property
    ReadOnly Property EOF() As Boolean
        Get
            Return PEof
        End Get
    End Property
    ReadOnly Property FileInfo() As FileInfo
        Get
            Return fi

        End Get
    End Property
    ReadOnly Property DeCompressedFileName() As String
        Get
            Return PDeCompFileName

        End Get
    End Property
    ReadOnly Property FileCompressed() As Boolean
        Get
            Return PCompressed
        End Get
    End Property
    Property ProgramNumer() As Int16
        Get
            Return PProgramNr
        End Get
        Set(ByVal value As Int16)
            PProgramNr = value
        End Set
    End Property
    ReadOnly Property FileProgramNumer() As Int16
        Get
            Return PFileProgramNr
        End Get
    End Property
    ''' <summary>
    ''' FileName is checked only for existence; if it is missing, fi stays Nothing and every later
    ''' operation fails with NO_FILE until Szyfruj is given a name.
    ''' </summary>
    Sub New(Optional ByVal FileName As String = "", Optional ByVal ProgramNumer As Int16 = -1)
        PProgramNr = ProgramNumer
        PEof = True
        If IO.File.Exists(FileName) Then
            Try
                fi = New System.IO.FileInfo(FileName)
                PCompressed = Test_Compress(fi)
            Catch ex As Exception
                fi = Nothing
            End Try
            PBlad = ERR_nr.NO_ERR
        Else
            PBlad = ERR_nr.NO_FILE
        End If
    End Sub
    ''' <summary>
    ''' Header check only; it never decompresses. It always resets PFileProgramNr, PDeCompFileName
    ''' and PEof first, so a file that fails the test leaves none of a previous file's values
    ''' behind.
    ''' </summary>
    Private Function Test_Compress(ByVal fi As FileInfo) As Boolean
        Dim Pcompressed As Boolean = False
        Dim FSi As FileStream = Nothing
        PFileProgramNr = -1
        PDeCompFileName = ""
        PEof = True
        'rozmiar wiekszy niz minimalny
        If fi.Length > (1 + 3) And fi.Extension = ".trc" Then
            Try
                FSi = fi.OpenRead()
                buf_len = FSi.Read(buf, 0, 4)
                FSi.Close()
            Catch ex As Exception
                FSi?.Close()
                Return False
            End Try
            If buf_len = 4 And buf(0) = AscW("÷") And buf(1) = Asc("T") And buf(2) = Asc("R") Then
                Pcompressed = True
                PFileProgramNr = buf(3)
                ' The output name is the full path minus the extension, e.g. "data.sql.trc" gives
                ' "data.sql".
                PDeCompFileName = fi.FullName.Remove(fi.FullName.Length - fi.Extension.Length)
            End If
        End If
        Return Pcompressed
    End Function
    ''' <summary>
    ''' A name or a non-negative number passed here replaces the stored one; otherwise the
    ''' constructor's values are used. The output is written next to the source as FullName &amp;
    ''' ".trc", and any existing file of that name is replaced. The state of this object still
    ''' describes the source file afterwards.
    ''' </summary>
    Function Szyfruj(Optional ByVal FileName As String = "", Optional ByVal ProgramNumer As Int16 = -1) As Int16
        Dim dFS_Compress As DeflateStream     'strumien kompresji
        Dim FS_Decompress As FileStream       'plik wejsciowy (oryginalny)
        Dim FS_Compress As FileStream         'plik wyjsciowy (skompresowany)
        ' Zaszyfruj
        If Not String.IsNullOrEmpty(FileName) Then
            If Not IO.File.Exists(FileName) Then
                PBlad = ERR_nr.NO_FILE
                Return ERR_nr.NO_FILE
            Else
                Try
                    fi = New System.IO.FileInfo(FileName)
                Catch ex As Exception
                    fi = Nothing
                    PBlad = ERR_nr.NO_FILE
                    Return ERR_nr.NO_FILE
                End Try
            End If
        End If
        If ProgramNumer >= 0 Then
            PProgramNr = ProgramNumer
        End If
        If PProgramNr < 0 Then
            PBlad = ERR_nr.NO_PROGRAM_NR
            Return ERR_nr.NO_PROGRAM_NR
        End If
        If fi Is Nothing Then
            PBlad = ERR_nr.NO_FILE
            Return ERR_nr.NO_FILE
        End If
        PCompressed = Test_Compress(fi)
        ' Refusing a file that already has a valid header prevents packing a container a second
        ' time.
        If PCompressed Then
            'file already Compressed
            PBlad = ERR_nr.PREV_COMPRESSED
            Return ERR_nr.PREV_COMPRESSED
        End If
        Try
            FS_Decompress = fi.OpenRead()
        Catch ex As Exception
            PBlad = ERR_nr.COMPRESS_IO_REASON
            Return ERR_nr.COMPRESS_IO_REASON
        End Try
        dFS_Compress = Nothing
        FS_Compress = Nothing
        Try
            FS_Compress = IO.File.Create(fi.FullName & ".trc")
            FS_Compress.WriteByte(AscW("÷"))
            FS_Compress.WriteByte(Asc("T"))
            FS_Compress.WriteByte(Asc("R"))
            ' The program number goes into a single byte, so only 0–255 fit; a larger value fails
            ' the conversion and is reported as COMPRESS_IO_REASON by the Catch below.
            FS_Compress.WriteByte(PProgramNr)

            dFS_Compress = New DeflateStream(FS_Compress, CompressionMode.Compress)
            buf_len = FS_Decompress.Read(buf, 0, buf.Length)
            Do While buf_len <> 0
                dFS_Compress.Write(buf, 0, buf_len)
                buf_len = FS_Decompress.Read(buf, 0, buf.Length)
            Loop
            ' Closing the Deflate stream before the file stream flushes the last compressed block;
            ' closing in the other order would truncate the output.
            dFS_Compress.Close()
            FS_Compress.Close()
            FS_Decompress.Close()
        Catch ex As Exception
            PBlad = ERR_nr.COMPRESS_IO_REASON
            'ZAKONCZ - CLOSE STREAM/FILES 
            Try
                dFS_Compress?.Close()
                FS_Compress?.Close()
                FS_Decompress.Close()
            Catch ex2 As Exception

            End Try
            Return ERR_nr.COMPRESS_IO_REASON
        End Try
        PBlad = ERR_nr.NO_ERR
        Return ERR_nr.NO_ERR
    End Function
    ''' <summary>
    ''' Needs the header state from the constructor, so fi must be a ".trc" file whose header byte
    ''' equals ProgramNumer. Without nadpisz, an existing output file is left alone and reported;
    ''' with it, the file is deleted first.
    ''' </summary>
    Function Deszyfruj(Optional ByVal nadpisz As Boolean = False) As Int16
        Dim dFS_Compress As DeflateStream = Nothing
        Dim FS_Decompress As FileStream = Nothing
        Dim FS_Compress As FileStream = Nothing

        If fi Is Nothing Then
            PBlad = ERR_nr.NO_FILE
            Return ERR_nr.NO_FILE
        End If
        If PProgramNr < 0 Then
            PBlad = ERR_nr.NO_PROGRAM_NR
            Return ERR_nr.NO_PROGRAM_NR
        End If

        If PCompressed = False Then
            'jest niepoprawny - nie skompresowany
            PBlad = ERR_nr.POPRZED_NIE_SKOMPRESOWANY
            Return ERR_nr.POPRZED_NIE_SKOMPRESOWANY
        End If
        If PFileProgramNr <> PProgramNr Then
            PBlad = ERR_nr.COMPROMISED_FILE
            Return ERR_nr.COMPROMISED_FILE
            'inna wersja programu
        End If
        If File.Exists(PDeCompFileName) And Not (nadpisz) Then
            PBlad = ERR_nr.DEKOMPR_FILE_ALREADY_EXISTS
            Return ERR_nr.DEKOMPR_FILE_ALREADY_EXISTS
        End If
        If File.Exists(PDeCompFileName) Then
            'Usun istniejacy plik rozkompresowany
            Try
                File.Delete(PDeCompFileName)
            Catch ex As Exception
                PBlad = ERR_nr.DEKOMPR_FILE_ALREADY_EXISTS
                Return ERR_nr.DEKOMPR_FILE_ALREADY_EXISTS
            End Try
        End If

        Try
            FS_Decompress = fi.OpenRead()
            ' The 4 header bytes are consumed here so that the DeflateStream created below starts
            ' at the compressed data.
            buf_len = FS_Decompress.Read(buf, 0, 4)
            If buf_len < 4 Then
                FS_Decompress.Close()
                PBlad = ERR_nr.POPRZED_NIE_SKOMPRESOWANY
                Return ERR_nr.POPRZED_NIE_SKOMPRESOWANY
            End If

            FS_Compress = File.Create(PDeCompFileName)

            dFS_Compress = New DeflateStream(FS_Decompress, CompressionMode.Decompress)
            buf_len = dFS_Compress.Read(buf, 0, buf.Length)
            Do While buf_len <> 0
                FS_Compress.Write(buf, 0, buf_len)
                buf_len = dFS_Compress.Read(buf, 0, buf.Length)
            Loop

            FS_Compress.Close()
            dFS_Compress.Close()
            FS_Decompress.Close()
        Catch ex As Exception
            PBlad = ERR_nr.COMPRESS_IO_REASON
            Try
                FS_Compress?.Close()
                dFS_Compress?.Close()
                FS_Decompress.Close()
            Catch ex3 As Exception
            End Try
            Return ERR_nr.COMPRESS_IO_REASON
        End Try
        PBlad = ERR_nr.NO_ERR
        Return ERR_nr.NO_ERR
    End Function
    ''' <summary>
    ''' Runs the same checks as Deszyfruj, then opens a fresh session from the start of the
    ''' container, closing any previous one. The buffer counters are reset so the first CzytajZnak
    ''' call decompresses a new block.
    ''' </summary>
    Function InitReadLine() As Int16
        If fi Is Nothing Then
            PBlad = ERR_nr.NO_FILE
            Return ERR_nr.NO_FILE
        End If
        If PProgramNr < 0 Then
            PBlad = ERR_nr.NO_PROGRAM_NR
            Return ERR_nr.NO_PROGRAM_NR
        End If

        If PCompressed = False Then
            'jest niepoprawny - nie skompresowany
            PBlad = ERR_nr.POPRZED_NIE_SKOMPRESOWANY
            Return ERR_nr.POPRZED_NIE_SKOMPRESOWANY
        End If
        If PFileProgramNr <> PProgramNr Then
            PBlad = ERR_nr.COMPROMISED_FILE
            Return ERR_nr.COMPROMISED_FILE
            'inna wersja programu
        End If

        'sa poprawne sprawdzenia -> mozna rozkompresowac
        Try
            PDecompress?.Close()
            PCompressFile?.Close()
            PCompressFile = fi.OpenRead()
            buf_len = PCompressFile.Read(buf, 0, 4)
            If buf_len < 4 Then
                PCompressFile.Close()
                PBlad = ERR_nr.POPRZED_NIE_SKOMPRESOWANY
                Return ERR_nr.POPRZED_NIE_SKOMPRESOWANY
            End If
            PDecompress = New DeflateStream(PCompressFile, CompressionMode.Decompress)
            PEof = False
        Catch ex As Exception

            PCompressFile?.Close()
            PBlad = ERR_nr.COMPRESS_IO_REASON
            Return ERR_nr.COMPRESS_IO_REASON
        End Try
        buf_len = 0
        buf_pos = 0
        bufPrev_len = 0
        bufPrev_pos = 0
        bufNext_len = 0
        bufNext_pos = 0
        PNextBuffer = False
        PBlad = ERR_nr.NO_ERR
        Return ERR_nr.NO_ERR
    End Function

    ''' <summary>
    ''' Reads up to a 0 byte, CR or LF. A CR LF or LF CR pair counts as one terminator; after a lone
    ''' CR or LF, the next byte is pushed back. For example, bytes "AB", CR, LF, "C" return "AB",
    ''' and the next call starts at "C". At the end of data the partial line is returned and EOF
    ''' turns True. Returns "" when no session is open. Each byte is turned into a character with
    ''' Chr, which uses the current ANSI code page.
    ''' </summary>
    Function ReadCompreeedLine() As String
        Dim cstring As String = ""
        Dim znak As Int16
        Dim koniec_teraz As Boolean = False
        If PCompressFile Is Nothing Then
            Return ""
        End If
        znak = CzytajZnak()
        Do While znak <> -1 And koniec_teraz = False And PBlad = ERR_nr.NO_ERR
            Select Case znak
                Case 0
                    'Chr(0) -> koniec lini
                    koniec_teraz = True
                Case 13
                    Dim znak2 As Int16
                    znak2 = CzytajZnak()
                    If znak2 = 10 Then
                        koniec_teraz = True
                    Else
                        CofnijZnak()
                        koniec_teraz = True
                    End If
                Case 10
                    Dim znak2 As Int16
                    znak2 = CzytajZnak()
                    If znak2 = 13 Then
                        koniec_teraz = True
                    Else
                        CofnijZnak()
                        koniec_teraz = True
                    End If
                Case Else
                    cstring &= Chr(znak)
                    znak = CzytajZnak()
            End Select
        Loop

        Return cstring
    End Function
    ''' <summary>
    ''' Returns the next byte as 0–255, or -1 at end of data or on a read error; both cases set
    ''' PEof. When buf is used up, its position is recorded in bufPrev before the next block is
    ''' decompressed into it.
    ''' </summary>
    Private Function CzytajZnak() As Int16
        Dim wynik As Int16 = -1
        If PEof Then
            Return -1
        End If
        ' A pending buffer left by CofnijZnak is used before any new decompression.
        If buf_pos >= buf_len And PNextBuffer Then
            buf = bufNext
            buf_pos = 0
            buf_len = bufNext_len
            PNextBuffer = False
        End If
        If buf_pos >= buf_len Then
            'Czytaj nastepny fragment
            bufPrev = buf
            bufPrev_pos = buf_pos
            bufPrev_len = buf_len
            Try
                buf_len = PDecompress.Read(buf, 0, buf.Length)
                PBlad = ERR_nr.NO_ERR
            Catch ex As Exception
                PBlad = ERR_nr.COMPRESS_IO_REASON
                PEof = True
                Return -1
            End Try

            buf_pos = 0
            'nic nie odczytano - koniec danych
            If buf_len <= 0 Then
                PEof = True
                Return -1
            End If
        End If
        wynik = buf(buf_pos)
        buf_pos += 1
        Return wynik
    End Function
    ''' <summary>
    ''' Steps back one byte. Inside the current buffer this is just a decrement. At position 0, the
    ''' current buffer becomes the pending next buffer and the recorded previous buffer is restored.
    ''' Returns False when there is nothing to step back to.
    ''' </summary>
    Private Function CofnijZnak() As Boolean
        If buf_pos > 0 And buf_len > 0 Then
            buf_pos = buf_pos - 1
        Else
            'buf_pos byl = 0
            'jesli jest poprzedni bufor
            bufNext = buf
            bufNext_len = buf_len
            bufNext_pos = buf_pos
            PNextBuffer = True

            buf = bufPrev
            buf_pos = bufPrev_pos
            buf_len = bufPrev_len
            'sprawdza czy poprzedni bufor zawiera dane
            If buf_pos > 0 And buf_len > 0 Then
                buf_pos = buf_pos - 1
            Else
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Splits a section into SQL batches. Each line that holds only GO, with optional spaces or
    ''' tabs and a trailing CR, becomes the Chr(245) separator; the text is then split and each
    ''' piece trimmed. For example, "A", CRLF, "GO", CRLF, "B" gives "A" and "B". GO is matched
    ''' case-sensitively, and any Chr(245) already in the text also splits it. A missing section
    ''' yields one empty string.
    ''' </summary>
    Function CzytajSkryptSQL(ByVal fn As String) As String()
        Dim tempstring As String = CzytajSekcjeDanych(fn)
        Dim temptablica() As String
        Dim a As Int32
        'Jest to skrypt SQLowy: Dzialanie = 1
        tempstring = Text.RegularExpressions.Regex.Replace(tempstring, "^[ \t]*GO[ \t]*\r?$", Chr(245), Text.RegularExpressions.RegexOptions.Multiline)

        temptablica = tempstring.Split(Chr(245))
        For a = 0 To temptablica.Length - 1
            temptablica(a) = temptablica(a).Trim
        Next
        Return temptablica
    End Function
    ''' <summary>
    ''' Opens a new session on every call, so sections can be read in any order. Lines are skipped
    ''' until one contains "**** BEGIN: " plus the trimmed name, because matching is by substring.
    ''' Lines are then joined with CRLF until a line containing the END marker. The line read when
    ''' the data runs out is not added. Returns "" if InitReadLine fails; check BladNr to tell that
    ''' apart from an empty section.
    ''' </summary>
    Public Function CzytajSekcjeDanych(ByVal fn As String) As String
        Dim wynik As String = ""
        Dim tempstring As String
        Dim Tglowny_poczatek, Tglowny_koniec As Boolean
        If Not InitReadLine() = ERR_nr.NO_ERR Then
            Return ""
        End If
        Tglowny_poczatek = False
        Tglowny_koniec = False
        Do While PEof = False And Tglowny_koniec = False And BladNr = ERR_nr.NO_ERR
            tempstring = ReadCompreeedLine()
            If BladNr = ERR_nr.NO_ERR Then
                If Tglowny_poczatek Then
                    ' "**** BEGIN: DEKLARACJA_SKRYPTOW"
                    ' "**** END: DEKLARACJA_SKRYPTOW"
                    If tempstring.Contains("**** END: " & fn.Trim) Then
                        Tglowny_koniec = True
                    Else
                        If Not PEof Then
                            wynik &= tempstring & vbCrLf
                        End If
                    End If
                Else
                    If tempstring.Contains("**** BEGIN: " & fn.Trim) Then
                        Tglowny_poczatek = True
                    End If
                End If
            End If
        Loop
        CloseReadLine()
        Return wynik
    End Function
    ''' <summary>
    ''' Any exception from closing, including when no session was opened, is reported as False with
    ''' COMPRESS_IO_REASON.
    ''' </summary>
    Function CloseReadLine() As Boolean
        Dim Tzakonczono As Boolean = True
        Try
            PDecompress.Close()
            PCompressFile.Close()
            PBlad = ERR_nr.NO_ERR
        Catch ex As Exception
            Tzakonczono = False
            PBlad = ERR_nr.COMPRESS_IO_REASON
        End Try
        Return Tzakonczono
    End Function
End Class
End Namespace
