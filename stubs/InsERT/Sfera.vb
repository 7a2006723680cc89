' Stand-in for Subiekt GT's Sfera COM library (namespace InsERT): the start object GT, the running
' Subiekt with its managers, the enums the program uses, and the SQL helper the other files share.
' It works straight on the Subiekt GT database through SqlClient, as the ERP does. It checks the
' operator against pd_Uzytkownik; it has no ERP window (Okno only keeps its state), no licence of
' its own and no Sfera session rows.

Namespace InsERT

    Public Enum ProduktEnum
        gtaProduktSubiekt = 1
    End Enum

    Public Enum AutentykacjaEnum
        gtaAutentykacjaWindows = 0
        gtaAutentykacjaMieszana = 1
    End Enum

    Public Enum OznaczenieTowJpkVatEnum
        gtaOznaczTowJpkVat00_NieOznaczaj = 0
    End Enum

    Public Enum FiltrTowarRodzajEnum
        gtaFiltrTowarRodzajWszystkie = 0
    End Enum

    Public Enum FiltrElementEnum
        gtaFiltrElementDowolny = 0
    End Enum

    Public Enum FiltrTowarStanEnum
        gtaFiltrTowarStanDowolny = 0
    End Enum

    Public Enum FiltrKontrahentRodzajEnum
        gtaFiltrKontrahentRodzajDowolny = 0
    End Enum

    ''' <summary>Starts Subiekt on the database the properties name.</summary>
    Public Class GT
        Public Property Produkt As ProduktEnum
        Public Property Serwer As String
        Public Property Baza As String
        Public Property Autentykacja As AutentykacjaEnum
        Public Property Uzytkownik As String
        Public Property UzytkownikHaslo As String
        Public Property [Operator] As String
        Public Property OperatorHaslo As String

        ''' <summary>
        ''' Opens the database and logs the operator in; a wrong operator name ("Nazwisko Imie") or
        ''' password fails with a COMException, as the ERP does. The start flags are not used.
        ''' </summary>
        Public Function Uruchom(tryb As Integer, flagi As Integer) As Subiekt
            Dim cs As New SqlConnectionStringBuilder With {.DataSource = Serwer, .InitialCatalog = Baza}
            If Autentykacja = AutentykacjaEnum.gtaAutentykacjaWindows Then
                cs.IntegratedSecurity = True
            Else
                cs.UserID = Uzytkownik : cs.Password = UzytkownikHaslo
            End If
            Dim db As New BazaSql(cs.ConnectionString)
            For Each r As DataRow In db.Tabela("SELECT uz_Id, uz_Nazwisko, uz_Imie, uz_Haslo FROM pd_Uzytkownik").Rows
                If StrComp((r!uz_Nazwisko.ToString & " " & r!uz_Imie.ToString).Trim, If([Operator], "").Trim, CompareMethod.Text) = 0 Then
                    If r!uz_Haslo.ToString = If(OperatorHaslo, "") Then Return New Subiekt(db, CInt(r!uz_Id), (r!uz_Nazwisko.ToString & " " & r!uz_Imie.ToString).Trim)
                    db.Zamknij()
                    Throw New COMException("Nieprawidłowe hasło operatora " & [Operator] & ".")
                End If
            Next
            db.Zamknij()
            Throw New COMException("Operator " & [Operator] & " nie istnieje w bazie " & Baza & ".")
        End Function
    End Class

    ''' <summary>A running Subiekt: entity, operator, warehouse and the managers.</summary>
    Public Class Subiekt
        Friend ReadOnly Db As BazaSql
        Public ReadOnly Property PodmiotNazwa As String
        Public ReadOnly Property OperatorId As Integer
        Friend ReadOnly OperatorNazwa As String
        ' check_program_version reads Val of the four characters from index 2: 6400.
        Public ReadOnly Property WersjaTekst As String = "1.6400"
        Public Property MagazynId As Integer
        Public ReadOnly Property Okno As New Okno
        Public ReadOnly Property Aplikacja As Aplikacja
        Public ReadOnly Property IdentyfikatorProcesu As Integer = Process.GetCurrentProcess().Id
        Public ReadOnly Property TowaryManager As TowaryManager
        Public ReadOnly Property KontrahenciManager As KontrahenciManager
        Public ReadOnly Property SuDokumentyManager As SuDokumentyManager

        Friend Sub New(db As BazaSql, operatorId As Integer, operatorNazwa As String)
            Me.Db = db
            Me.OperatorId = operatorId
            Me.OperatorNazwa = operatorNazwa
            PodmiotNazwa = BazaSql.Tekst(db.Wartosc("SELECT adr_Nazwa FROM adr__Ewid WHERE adr_TypAdresu=8"))
            MagazynId = CInt(BazaSql.Liczba(db.Wartosc("SELECT MIN(mag_Id) FROM sl_Magazyn")))
            Aplikacja = New Aplikacja(Okno)
            TowaryManager = New TowaryManager(Me)
            KontrahenciManager = New KontrahenciManager(Me)
            SuDokumentyManager = New SuDokumentyManager(Me)
        End Sub

        Public Sub Zakoncz()
            Db.Zamknij()
        End Sub
    End Class

    ''' <summary>The ERP window: there is none, so only its visibility is kept.</summary>
    Public Class Okno
        Public Property Widoczne As Boolean = True

        Public Sub Aktywuj()
        End Sub
    End Class

    Public Class Aplikacja
        Public ReadOnly Property Okno As Okno

        Friend Sub New(okno As Okno)
            Me.Okno = okno
        End Sub
    End Class

    ''' <summary>The session's connection; parameters come as name, value pairs.</summary>
    Friend Class BazaSql
        Private ReadOnly pol As SqlConnection

        Friend Sub New(cs As String)
            pol = New SqlConnection(cs)
            pol.Open()
        End Sub

        Private Function Polecenie(sql As String, p() As Object) As SqlCommand
            Dim c As New SqlCommand(sql, pol)
            For i = 0 To p.Length - 1 Step 2
                c.Parameters.AddWithValue(CStr(p(i)), If(p(i + 1), DBNull.Value))
            Next
            Return c
        End Function

        Friend Function Tabela(sql As String, ParamArray p() As Object) As DataTable
            Dim t As New DataTable
            SyncLock pol
                Using a As New SqlDataAdapter(Polecenie(sql, p))
                    a.Fill(t)
                End Using
            End SyncLock
            Return t
        End Function

        ''' <summary>The first column of the first row; Nothing when there is no row.</summary>
        Friend Function Wartosc(sql As String, ParamArray p() As Object) As Object
            SyncLock pol
                Return Polecenie(sql, p).ExecuteScalar()
            End SyncLock
        End Function

        Friend Sub Wykonaj(sql As String, ParamArray p() As Object)
            SyncLock pol
                Polecenie(sql, p).ExecuteNonQuery()
            End SyncLock
        End Sub

        ''' <summary>Next id of a table: above both its ins_ident counter (moved on) and its largest id.</summary>
        Friend Function NoweId(tabela As String, kolumna As String) As Integer
            Dim licznik = Wartosc("SELECT ido_wartosc FROM ins_ident WHERE ido_nazwa=@n", "@n", tabela)
            Dim id = CInt(Math.Max(Liczba(licznik), Liczba(Wartosc("SELECT MAX(" & kolumna & ") FROM " & tabela)))) + 1
            If licznik IsNot Nothing Then Wykonaj("UPDATE ins_ident SET ido_wartosc=@w WHERE ido_nazwa=@n", "@w", id, "@n", tabela)
            Return id
        End Function

        Friend Sub Zamknij()
            pol.Close()
        End Sub

        Friend Shared Function Liczba(o As Object) As Decimal
            Return If(o Is Nothing OrElse IsDBNull(o), 0D, CDec(o))
        End Function

        Friend Shared Function Tekst(o As Object) As String
            Return If(o Is Nothing OrElse IsDBNull(o), "", CStr(o))
        End Function
    End Class

End Namespace
