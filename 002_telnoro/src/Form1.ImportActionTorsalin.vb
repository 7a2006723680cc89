' Imports invoice line items from three supplier file layouts (a quoted comma-separated file, a
' semicolon-separated file and an Excel sheet) into the shared DtImport table. Each importer
' clears DtImport, checks the file's structure, turns each line into a row and returns False after
' reporting through blad when something fails. Every row gets DT_NETTO, DT_VAT and DT_BRUTTO of
' -1, and DT_PLA is 1990-01-01 when the layout has no payment date. Both CSV importers merge
' consecutive matching lines by adding their quantities. The parsing helpers either take a
' position from the caller or advance the class-level pos, which import_action resets to 1 for
' each line.
Imports DbManLib
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports System.IO
Imports System.Text
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Import "

    'zmienne importu


#Region "Import Action.csv"


    ''' <summary>
    ''' Reads the comma-separated layout; lnPor through lnPor3Uni are the header lines it accepts,
    ''' and the Win/Uni pairs decide which encoding the body is read with.
    ''' </summary>
    Private Function import_action(ByVal plik As String, ByVal lnPor As String, ByVal lnPor1 As String, ByVal lnPor2Win As String, ByVal lnPor2Uni As String, ByVal lnPor3Win As String, ByVal lnPor3Uni As String) As Boolean

        Dim uni As Boolean = False
        Dim ln As String
        DtImport.Clear()

        Try
            ' Or evaluates both sides, so a Nothing path throws on Trim; the Catch turns that into
            ' the same missing-file message.
            If plik Is Nothing Or plik.Trim() = "" Or System.IO.File.Exists(plik.Trim()) = False Then
                blad("Brak podanego pliku", Nothing)
                Return False
            End If

        Catch ex As Exception
            blad("Brak podanego pliku", Nothing)
            Return False

        End Try

        Dim m1 As System.IO.StreamReader = Nothing
        Try
            ' The file is opened as code page 1250 first, so the header can be compared before the
            ' encoding is settled.
            m1 = New System.IO.StreamReader(plik, System.Text.Encoding.GetEncoding(1250))

            ln = m1.ReadLine
            ' The lnPor, lnPor1, lnPor2Uni or lnPor3Uni headers keep the 1250 reader; only
            ' lnPor2Win or lnPor3Win lead to the UTF-8 reopen, and any other header rejects the
            ' file.
            If ln = lnPor OrElse ln = lnPor1 OrElse ln = lnPor2Uni Then
            ElseIf ln <> lnPor3Uni Then
                If ln = lnPor2Win Or ln = lnPor3Win Then
                    m1.Close()
                    ' After reopening, the first line is read again and must now equal a Uni
                    ' header; uni then switches date parsing to Str2Date.
                    m1 = New System.IO.StreamReader(plik, System.Text.Encoding.UTF8)
                    ln = m1.ReadLine
                    uni = True
                    If Not (ln = lnPor2Uni OrElse ln = lnPor3Uni) Then
                        blad("Błędna struktura pliku do importu...", Nothing)
                        m1.Close()
                        Return False
                    End If
                Else
                    blad("Błędna struktura pliku do importu...", Nothing)
                    m1.Close()
                    Return False
                End If
            End If

            While m1.Peek <> -1
                ln = m1.ReadLine
                ' pos is class-level state used by getField and getFieldTab, so it is reset for
                ' every line.
                pos = 1
                If ln = "" Then
                    Continue While
                End If

                ' Fields up to index 15 are read below, so a line with fewer than 16 fields throws
                ' IndexOutOfRangeException, and the outer Catch aborts the whole import.
                Dim arr() As String = getFileds(ln)

                ' Lines whose second field holds the delivery-address label are not item lines and
                ' are skipped.
                If arr(1).Trim = "Adres i telefon dostawy:" Then
                    Continue While
                End If

                'Pobieramy gwarancje do tylko, jesli gwarancja nie zostanie poda, ustawiamy domyslna na 0.
                If arr(12).Contains("Brak gwarancji") Then
                    arr(12) = "0"
                End If
                If arr(12).Contains("Gwarancja wieczysta") Then
                    arr(12) = "99"
                End If

                Dim gw As Byte
                Try
                    ' Val takes the leading number, so "36 miesięcy" gives 36; converting to Byte
                    ' throws for values above 255 or below 0, which falls back to 0.
                    gw = Val(arr(12).Trim)
                Catch ex As Exception
                    gw = 0
                End Try


                Dim dr_imp_row As DataRow
                dr_imp_row = DtImport.NewRow

                ' Str puts a leading space before non-negative numbers, hence the Trim.
                arr(12) = Str(gw).Trim

                Dim netto As Decimal = 0
                Dim vat As Decimal = 23
                Dim ilosc As Decimal = 1


                ' The text is normalised before parsing: "1 234.50" becomes "1234,50", with spaces
                ' and non-breaking spaces (Chr 160) removed. AllowDecimalPoint permits no sign, so
                ' a negative price fails and becomes 0.
                If Decimal.TryParse(arr(5).Trim.Replace(".", ",").Replace(" ", "").Replace(Chr(160), ""), System.Globalization.NumberStyles.AllowDecimalPoint, culture, netto) = False Then
                    netto = 0
                End If

                ' An unreadable VAT rate defaults to 23 and an unreadable quantity to 1 below;
                ' unlike the price, these fields do not have Chr(160) removed.
                If Decimal.TryParse(arr(15).Trim.Replace(".", ",").Replace(" ", ""), System.Globalization.NumberStyles.AllowDecimalPoint, culture, vat) = False Then
                    vat = 23
                End If

                If Decimal.TryParse(arr(6).Trim.Replace(".", ",").Replace(" ", ""), System.Globalization.NumberStyles.AllowDecimalPoint, culture, ilosc) = False Then
                    ilosc = 1
                End If

                Dim dt_fa As Date = Date.Now
                ' Date.TryParse with the current culture is tried first; on failure UTF-8 files go
                ' through Str2Date as ddmmyyyy, while 1250 files use DateValue, which throws and
                ' ends the import.
                If Date.TryParse(arr(1), dt_fa) = False Then
                    If uni = True Then
                        dr_imp_row("DT_FA") = Wspolne_RALSAZA.Str2Date(arr(1), Wspolne_RALSAZA.Str2DateEnum.ddmmyyyy)
                    Else
                        dr_imp_row("DT_FA") = DateValue(arr(1))
                    End If
                Else
                    dr_imp_row("DT_FA") = dt_fa
                End If

                ' Text values are cut to 20 or 70 characters with Left.
                dr_imp_row("NR_FA") = Microsoft.VisualBasic.Left(arr(0).Trim, 20)
                dr_imp_row("TWNAZWA") = Microsoft.VisualBasic.Left(arr(4).Trim, 70)
                dr_imp_row("TWKOD") = Microsoft.VisualBasic.Left(arr(3).ToUpper.Trim, 20)
                dr_imp_row("TWEAN") = Microsoft.VisualBasic.Left(arr(11).Trim, 20)
                dr_imp_row("DT_NETTO") = -1
                dr_imp_row("DT_VAT") = -1
                dr_imp_row("DT_BRUTTO") = -1


                dr_imp_row("TWCENA") = netto
                dr_imp_row("TWILOSC") = ilosc
                dr_imp_row("TWSTVAT") = vat
                Try
                    dr_imp_row("TWGW") = Val(arr(12))
                Catch ex As Exception
                    dr_imp_row("TWGW") = 0
                End Try

                ' This layout carries no payment date, so the fixed 1990-01-01 is stored.
                dr_imp_row("DT_PLA") = CDate("1990-01-01")
                ' Only the row just added is compared, so merging covers adjacent lines alone:
                ' lines with quantities 2 and 3 for the same invoice, date, name, code, price and
                ' VAT give one row with TWILOSC 5, but an unrelated line between them keeps them
                ' apart.
                If DtImport.Rows.Count > 0 Then
                    Dim prev_row As DataRow = DtImport.Rows(DtImport.Rows.Count - 1)

                    If prev_row("NR_FA") = dr_imp_row("NR_FA") And prev_row("DT_FA") = dr_imp_row("DT_FA") And prev_row("TWNAZWA") = dr_imp_row("TWNAZWA") And prev_row("TWKOD") = dr_imp_row("TWKOD") And prev_row("TWCENA") = dr_imp_row("TWCENA") And prev_row("TWSTVAT") = dr_imp_row("TWSTVAT") Then
                        DtImport.Rows(DtImport.Rows.Count - 1)("TWILOSC") += dr_imp_row("TWILOSC")
                    Else
                        DtImport.Rows.Add(dr_imp_row)
                    End If
                Else
                    DtImport.Rows.Add(dr_imp_row)
                End If

            End While

            m1.Close()
            m1.Dispose()
            Return True

        Catch ex As Exception
            ' The reader may still be Nothing if opening the file threw, hence the
            ' null-conditional Close.
            m1?.Close()
            blad("Błąd importu danych z Action", ex)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns the next tab-separated field, starting at the class-level pos, and leaves pos just
    ''' past the tab that ended it.
    ''' </summary>
    Private Function getFieldTab(ByVal ln As String) As String
        Dim ret_value As String = ""
        Dim an As Byte
        Dim koniec As Boolean
        If pos >= ln.Trim.Length Then
            Return ""
        End If

        Do
            ' Mid past the end of the line returns "", which is mapped to code 0 and ends the
            ' loop.
            an = Asc(If(Mid(ln, pos, 1) = "", Chr(0), Mid(ln, pos, 1)))
            pos += 1
            If an <> 9 Then
                ret_value &= Chr(an)
            Else
                ' A tab reached before any character is collected is skipped, so runs of leading
                ' tabs do not produce empty fields.
                If ret_value <> "" Then
                    koniec = True
                End If
            End If

        Loop Until koniec Or an = 0

        Return Trim(ret_value)

    End Function


    'funkcia import spliting string ln to fields
    Private Function getFileds(ByVal ln As String) As String()
        ' Splits a comma-separated line, honouring double-quoted fields and doubled quotes inside
        ' them; for example `"x,""y""",2` gives {x,"y" , 2}. Values are not trimmed, and the
        ' surrounding quotes are dropped.
        Dim tab() As String = New String() {}
        Dim currentChar, nextChar As Char
        Dim cnt As String = ""
        Dim currentField As Integer = -1
        Dim currentPos As Integer = 0
        Dim inQuotes As Boolean = False
        Dim addChar As Boolean = True


        While currentPos < ln.Length

            currentChar = ln.Chars(currentPos)
            If currentPos = ln.Length - 1 Then
                ' Chr(252) serves as the end-of-line mark for the one-character lookahead below.
                nextChar = Chr(252)
            Else
                nextChar = ln.Chars(currentPos + 1)
            End If

            ' addChar True means the current character opens a new field, so the array grows by
            ' one slot here.
            If addChar Then

                currentField += 1
                cnt = ""
                Array.Resize(tab, currentField + 1)

                'Jesli zaczynamy nowe pole i nie ono natychmiast konczy sie przecinkiem
                'uznajemy je za puste. Pomijamy dalszy obieg petli.
                If currentChar = "," Then
                    ' A comma at the start of a field yields an empty value; addChar stays True,
                    ' so the next character opens another field.
                    tab(currentField) = cnt
                    GoTo next_char
                End If


                If currentChar = Chr(34) Then
                    inQuotes = True
                Else
                    cnt &= currentChar
                End If

                addChar = False

            Else
                If inQuotes Then
                    ' Inside quotes, commas are ordinary text, and a quote ends the field only
                    ' when a comma or the end of the line follows it. The extra increment also
                    ' skips that comma.
                    If currentChar = Chr(34) AndAlso (nextChar = "," Or nextChar = Chr(252)) Then
                        addChar = True
                        inQuotes = False
                        currentPos += 1
                    End If
                Else
                    'Musimy szukac przecinka gdyz:
                    '1) Nie mamy pola z ""
                    '2) Pomimo pola z "" musza byc jakies znaki przed pierszym ".
                    If currentChar = "," Then
                        ' Unquoted fields end at the next comma; that comma is consumed without
                        ' being added to the value.
                        addChar = True
                    End If
                End If

                If addChar = True Then
                    tab(currentField) = cnt
                Else
                    cnt &= currentChar

                    'Jesli znajdziemy podwojnie wystepujacego " to pomijamy jeden.
                    If currentChar = Chr(34) AndAlso nextChar = Chr(34) Then
                        ' The second quote of a doubled pair is skipped, so "" inside a field
                        ' becomes one quote.
                        currentPos += 1
                    End If
                End If

            End If
next_char:
            currentPos += 1

        End While
        ' The last field ends with the line, not with a comma.
        If Not addChar Then tab(currentField) = cnt
        ' A line ending with a comma leaves addChar True, so no trailing empty field is added:
        ' "a,b," returns two elements.
        Return tab

    End Function

    ''' <summary>
    ''' Reads one quoted field at the class-level pos; it returns "" without moving pos when the
    ''' character there is not a quote.
    ''' </summary>
    Private Function getField(ByVal ln As String) As String
        Dim ret_value As String = ""
        Dim an As Byte
        Dim koniec As Boolean
        If pos >= ln.Trim.Length Then
            Return ""
        End If
        an = Asc(If(Mid(ln, pos, 1) = "", Chr(0), Mid(ln, pos, 1)))

        If an <> 34 Then
            Return ""
        End If
        pos += 1


        koniec = False
        Do

            an = Asc(If(Mid(ln, pos, 1) = "", Chr(0), Mid(ln, pos, 1)))
            pos += 1
            If an <> 34 Then
                ret_value &= Chr(an)
            Else
                Dim checkAn As Byte

                checkAn = Asc(If(Mid(ln, pos, 1) = "", Chr(0), Mid(ln, pos, 1)))

                ' And binds tighter than Or, so a quote closes the field only when it is followed
                ' by a comma and another quote, or by the end of the line. For `"ab","cd"` the
                ' quote after b closes the field, and any other quote is kept as text, including
                ' both halves of a doubled pair.
                If Asc(If(Mid(ln, pos + 1, 1) = "", Chr(0), Mid(ln, pos + 1, 1))) = 34 And checkAn = 44 Or checkAn = 0 Then
                    koniec = True
                Else

                    ret_value &= Chr(an)
                End If

            End If

        Loop Until koniec Or an = 0

        ' The separating comma is consumed, so pos is left on the opening quote of the next field.
        an = Asc(If(Mid(ln, pos, 1) = "", Chr(0), Mid(ln, pos, 1)))
        If an = 44 Then
            pos += 1
        End If
        Return Trim(ret_value)

    End Function
    ''' <summary>
    ''' Reads up to the first character of sp, or to the end of the line, and advances the caller's
    ''' pos past it. For "a; b;c" with ";", successive calls give "a", "b" and "c"; further calls
    ''' give "" while pos keeps growing.
    ''' </summary>
    Private Function getNextField(ByVal ln As String, ByVal sp As String, ByRef pos As Integer) As String
        Dim ret_value As String = ""
        Dim an As Byte
        Dim koniec As Boolean
        Do
            an = Asc(If(Mid(ln, pos, 1) = "", Chr(0), Mid(ln, pos, 1)))

            pos += 1
            If (an <> Asc(sp)) And (an <> 0) Then
                ret_value &= Chr(an)
            Else
                koniec = True
            End If

        Loop Until koniec Or an = 0
        Return Trim(ret_value)
    End Function

#End Region

#Region "Import   TORSALIN.csv"
    ''' <summary>
    ''' Reads the semicolon-separated layout, which has no prices or quantities; every row gets a
    ''' price of 0, VAT of 23 and a quantity of 1, and repeated lines are counted through merging.
    ''' </summary>
    Private Function import_torsalin(ByVal plik As String) As Boolean
        'funkcja importująca plik torsalin
        'zmienne importu
        Dim ret_value As Boolean
        Dim ln, fakt As String

        Dim arr(16) As String
        DtImport.Clear()

        ' inc3 is the expected column header, and its ten names match the ten fields read from
        ' each line below.
        Dim inc3 As String = "Data faktury;Nr faktury;Specyfikacja do rozchodu;Nr listu przewozowego;Towar;Nazwa;Nr Seryjny;Rękojmia (mies.);Data upływu rękojmi;Miejsce świadczenia"

        If plik Is Nothing Or plik.Trim() = "" Or System.IO.File.Exists(plik.Trim()) = False Then
            blad("Brak podanego pliku", Nothing)
            ret_value = False
            GoTo exit_import_torsalin
        End If

        Dim m1 As New System.IO.StreamReader(plik, System.Text.Encoding.GetEncoding(1250))

        fakt = m1.ReadLine.Trim
        ln = m1.ReadLine.Trim

        ' The negation makes the test an Or: the file is accepted if the first line is
        ' "SPECYFIKACJA" or the second line equals inc3.
        If Not (fakt <> "SPECYFIKACJA" And ln <> inc3) Then

            Dim pos As Integer

            While True
                ln = m1.ReadLine
                pos = 1

                ' ReadLine returns Nothing at end of file, which compares equal to "", so both
                ' blank lines and the end of the file reach this branch.
                If ln = "" Then

                    If m1.Peek = -1 Then Exit While
                    Continue While

                Else
                    Dim ar As Byte, dr_imp_row, dr As DataRow
                    ' arr is reused across lines and only slots 1 to 10 are filled: 1 is the date,
                    ' 2 the invoice number, 5 the product code, 6 the name and 8 the warranty
                    ' months; the serial number in slot 7 is not stored.
                    For ar = 1 To 10
                        arr(ar) = getNextField(ln, ";", pos)
                    Next

                    dr_imp_row = DtImport.NewRow
                    ' DateValue throws on an unreadable date; the file is closed and the caller
                    ' reports the error.
                    Try
                        dr_imp_row("DT_FA") = DateValue(arr(1))
                    Catch ex As Exception
                        m1.Close()
                        Throw
                    End Try
                    dr_imp_row("NR_FA") = Microsoft.VisualBasic.Left(arr(2).Trim, 20)
                    dr_imp_row("TWNAZWA") = Microsoft.VisualBasic.Left(arr(6).Trim, 70)
                    dr_imp_row("TWKOD") = Microsoft.VisualBasic.Left(arr(5).ToUpper.Trim, 20)
                    dr_imp_row("TWCENA") = 0
                    dr_imp_row("TWSTVAT") = 23
                    dr_imp_row("TWILOSC") = 1
                    dr_imp_row("DT_PLA") = CDate("1990-01-01")
                    dr_imp_row("DT_NETTO") = -1
                    dr_imp_row("DT_VAT") = -1
                    dr_imp_row("DT_BRUTTO") = -1
                    Try
                        dr_imp_row("TWGW") = Val(arr(8))
                    Catch ex As Exception
                        dr_imp_row("TWGW") = 0
                    End Try
                    If DtImport.Rows.Count > 0 Then
                        dr = DtImport.Rows(DtImport.Rows.Count - 1)
                        ' Because the serial number is dropped, three adjacent lines for the same
                        ' invoice and product with different serials collapse into one row with
                        ' TWILOSC 3.
                        If dr("NR_FA") = dr_imp_row("NR_FA") And dr("DT_FA") = dr_imp_row("DT_FA") And dr("TWNAZWA") = dr_imp_row("TWNAZWA") And dr("TWKOD") = dr_imp_row("TWKOD") And dr("TWCENA") = dr_imp_row("TWCENA") Then
                            DtImport.Rows(DtImport.Rows.Count - 1)("TWILOSC") += dr_imp_row("TWILOSC")
                        Else
                            DtImport.Rows.Add(dr_imp_row)
                        End If
                    Else
                        DtImport.Rows.Add(dr_imp_row)
                    End If
                End If

                If m1.Peek = -1 Then
                    Exit While
                Else
                    Continue While
                End If

            End While

            m1.Close()
            ret_value = True
        Else
            blad("Błędna struktura pliku do importu...", Nothing)
            m1.Close()
            ret_value = False
        End If
exit_import_torsalin:
        Return ret_value
    End Function

#End Region

#Region "Import TORSALIN.xls"

    ''' <summary>
    ''' Reads the sheet named Faktura from an Excel file. Invoice number, invoice date and payment
    ''' date come from labelled cells above a header row, and the item rows come from the columns
    ''' named in that header.
    ''' </summary>
    Private Function import_torsalin_xls(ByVal plik As String) As Boolean

        Dim i As Integer
        Dim nr_fa, data_fa, pl_data As String
        Dim dt_fa, dt_pla As Date
        Dim dr_imp_row As DataRow
        Dim czy_xls As Boolean

        Dim ds_wstaw As New DataTable

        Dim tEAN, tTOWAR, tILOSC, tCENA_NETTO, tVAT, l_start As Integer
        ' HDR=No makes the OLE DB provider return header and label rows as ordinary data, which
        ' the scan below relies on.
        Dim c_short_connection_string As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & plik.Trim() & ";Extended Properties=""Excel 8.0;HDR=No"";Persist Security Info=False"

        Dim objoleconn As OleDbConnection

        tEAN = 0
        tTOWAR = 0
        tVAT = 0
        tILOSC = 0
        tCENA_NETTO = 0

        l_start = 0
        nr_fa = ""
        pl_data = ""
        data_fa = ""

        DtImport.Clear()
        ds_wstaw.Clear()

        Try
            objoleconn = New OleDbConnection(c_short_connection_string)
            objoleconn.Open()
        Catch ex As Exception
            blad("Bład dostępu do pliku.", ex)
            Return False
        End Try

        Dim ra As New OleDbDataAdapter

        Try
            ra.SelectCommand = New OleDbCommand("select * from [Faktura$]", objoleconn)
            ra.Fill(ds_wstaw)

        Catch myException As Exception
            blad("Ten plik XLS nie posiada arkusza o nazwie Faktura lub coś innego.", myException)
            ra.Dispose()
            ds_wstaw.Dispose()
            objoleconn.Close()
            Return False

        End Try

        ra.Dispose()
        objoleconn.Close()

        If ds_wstaw.Rows.Count = 0 Then
            blad("Podany plik XLS " & plik & " jest pusty", Nothing)
            ra.Dispose()
            ds_wstaw.Dispose()
            objoleconn.Close()
            Return False
        End If


        czy_xls = False
        ' i starts at 0. Once a header label is found, the rest of that row is still scanned, so
        ' every label in the header row is recorded before the loop stops.
        While czy_xls = False And i <= ds_wstaw.Rows.Count - 1
            For j As Integer = 0 To ds_wstaw.Columns.Count - 1

                Dim komorka As String
                If ds_wstaw.Rows(i)(j).GetType.ToString = "System.DBNull" Then
                    komorka = ""
                Else
                    komorka = ds_wstaw.Rows(i)(j)
                End If

                ' Each value starts one character after its label, skipping the separating space:
                ' for example "Faktura VAT nr X/1" gives "X/1".
                If Microsoft.VisualBasic.Left(komorka, 14) = "Faktura VAT nr" Then
                    nr_fa = komorka.Substring(15)
                End If

                If Microsoft.VisualBasic.Left((komorka), 13) = "Data faktury:" Then
                    data_fa = komorka.Substring(14)
                End If

                If Microsoft.VisualBasic.Left((komorka), 17) = "Termin płatności:" Then
                    pl_data = komorka.Substring(18)
                End If

                If komorka = "Symbol" Then
                    czy_xls = True
                    tEAN = j
                    l_start = i + 1
                End If

                If komorka = "Nazwa towaru" Then
                    czy_xls = True
                    tTOWAR = j
                    l_start = i + 1
                End If

                If komorka = "Ilość" Then
                    czy_xls = True
                    tILOSC = j
                    l_start = i + 1
                End If

                If komorka = "St. VAT" Then
                    czy_xls = True
                    tVAT = j
                    l_start = i + 1
                End If

                If komorka = "Cena jedn." Then
                    czy_xls = True
                    tCENA_NETTO = j
                    l_start = i + 1
                End If

            Next
            i += 1
        End While


        ' A column index of 0 is treated as not found, so none of the five header labels may sit
        ' in the first column.
        If nr_fa = "" Or data_fa = "" Or pl_data = "" Or l_start = 0 Or tEAN = 0 Or tTOWAR = 0 Or tILOSC = 0 Or tCENA_NETTO = 0 Or tVAT = 0 Then
            blad("Plik Excel posiada nieprawidłową strukturę !!", Nothing)
            Return False
        End If

        nr_fa = fa_kreska(nr_fa)

        Try
            ' The text is converted to a date implicitly; text that cannot be read becomes
            ' 1990-01-01.
            dt_fa = data_fa
        Catch ex As Exception
            dt_fa = CDate("1990-01-01")
        End Try

        Try
            dt_pla = pl_data
        Catch ex As Exception
            dt_pla = CDate("1990-01-01")
        End Try

        ' Item rows end at the first row whose name or symbol cell is empty.
        For j As Integer = l_start To ds_wstaw.Rows.Count - 1
            If (ds_wstaw.Rows(j)(tTOWAR).GetType.ToString = "System.DBNull") Or (ds_wstaw.Rows(j)(tEAN).GetType.ToString = "System.DBNull") Then
                Exit For
            End If

            dr_imp_row = DtImport.NewRow

            dr_imp_row("DT_FA") = dt_fa
            dr_imp_row("DT_PLA") = dt_pla

            dr_imp_row("NR_FA") = Microsoft.VisualBasic.Left(nr_fa.Trim, 20)
            dr_imp_row("TWNAZWA") = Microsoft.VisualBasic.Left(ds_wstaw.Rows(j)(tTOWAR).Trim, 70)
            dr_imp_row("TWKOD") = Microsoft.VisualBasic.Left(ds_wstaw.Rows(j)(tEAN).ToUpper.Trim, 20)
            dr_imp_row("TWCENA") = ds_wstaw.Rows(j)(tCENA_NETTO)
            dr_imp_row("TWILOSC") = ds_wstaw.Rows(j)(tILOSC)
            dr_imp_row("TWSTVAT") = ds_wstaw.Rows(j)(tVAT)

            ' This layout gets a fixed warranty of 24 and no merging, so every sheet row becomes
            ' its own DtImport row.
            dr_imp_row("TWGW") = 24
            dr_imp_row("DT_NETTO") = -1
            dr_imp_row("DT_VAT") = -1
            dr_imp_row("DT_BRUTTO") = -1

            DtImport.Rows.Add(dr_imp_row)

        Next

        ds_wstaw.Dispose()
        Return True


    End Function


#End Region

#End Region

End Class
