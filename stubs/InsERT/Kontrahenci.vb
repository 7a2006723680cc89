' Stand-in for Subiekt GT's Sfera contractor objects (namespace InsERT): KontrahenciManager reads a
' contractor of kh__Kontrahent by symbol or id, KontrahenciLista shows the contractors in a plain
' Windows Forms list (Okna.vb) and keeps the chosen ones. Only the identifier and the symbol are read;
' the kind filter can only be "any" and filters nothing. No contractor is added or changed here.

Namespace InsERT

    Public Class KontrahenciManager
        Private ReadOnly s As Subiekt

        Friend Sub New(s As Subiekt)
            Me.s = s
        End Sub

        ''' <summary>A String is a symbol, a number an id.</summary>
        Public Function Wczytaj(klucz As Object) As Kontrahent
            Dim t = s.Db.Tabela("SELECT kh_Id, kh_Symbol FROM kh__Kontrahent WHERE " & If(TypeOf klucz Is String, "kh_Symbol=@k", "kh_Id=@k"), "@k", klucz)
            If t.Rows.Count = 0 Then Throw New COMException("Kontrahent " & klucz.ToString & " nie istnieje.")
            Return New Kontrahent(CInt(t.Rows(0)!kh_Id), BazaSql.Tekst(t.Rows(0)!kh_Symbol))
        End Function

        Public Function Wybierz() As KontrahenciLista
            Return New KontrahenciLista(s)
        End Function
    End Class

    Public Class Kontrahent
        Public ReadOnly Property Identyfikator As Integer
        Public ReadOnly Property Symbol As String

        Friend Sub New(id As Integer, symbol As String)
            Identyfikator = id
            Me.Symbol = symbol
        End Sub

        Public Sub Zamknij()
        End Sub
    End Class

    Public Class KontrahenciLista
        Private ReadOnly s As Subiekt
        Private ReadOnly wybrani As New List(Of Kontrahent)
        Public Property FiltrRodzaj As FiltrKontrahentRodzajEnum
        Public Property MultiSelekcja As Boolean

        Friend Sub New(s As Subiekt)
            Me.s = s
        End Sub

        Public ReadOnly Property ZaznaczeniKontrahenci As IEnumerable
            Get
                Return wybrani
            End Get
        End Property

        Public Sub Wyswietl()
            wybrani.Clear()
            Dim t = s.Db.Tabela("SELECT kh_Id AS Id, kh_Symbol AS Symbol, adr_Nazwa AS Nazwa FROM kh__Kontrahent LEFT JOIN adr__Ewid ON adr_IdObiektu=kh_Id AND adr_TypAdresu=1 ORDER BY kh_Symbol")
            For Each id In Okna.Wybierz("Kontrahenci", t, MultiSelekcja)
                wybrani.Add(s.KontrahenciManager.Wczytaj(id))
            Next
        End Sub
    End Class

End Namespace
