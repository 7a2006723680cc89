' Stand-in for Microsoft SQL Server: reads settings.xml, listens for TDS clients and opens, per
' database name, a SQLite file created from the schema and seed file on first use.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Xml.Linq

Module Program
    Public Loginy As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Bazy As New List(Of String)
    Private Katalog, Schemat As String

    Sub Main(args As String())
        Dim plik = If(args.Length > 0, args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "settings.xml"))
        Dim x = XElement.Load(plik)
        Dim baseDir = Path.GetDirectoryName(Path.GetFullPath(plik))
        For Each l In x.Elements("login")
            Loginy(l.@nazwa) = l.@haslo
        Next
        Bazy.AddRange(x.Elements("baza").Select(Function(b) b.Value.Trim))
        Katalog = Path.Combine(baseDir, x.Element("dane").Value)
        Schemat = Path.Combine(baseDir, x.Element("schemat").Value)
        Directory.CreateDirectory(Katalog)

        Dim serwer As New TcpListener(IPAddress.Parse(x.Element("adres").Value), CInt(x.Element("port").Value))
        serwer.Start()
        Console.WriteLine("SQL Server stand-in listening on " & serwer.LocalEndpoint.ToString)
        Do
            Dim klient = serwer.AcceptTcpClient()
            Dim t As New Thread(Sub() Call New Polaczenie(klient).Obsluz()) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    ''' <summary>Opens the SQLite file of a database, creating it from the schema file first.</summary>
    Public Function OtworzBaze(nazwa As String) As SqliteConnection
        Dim plik = Path.Combine(Katalog, nazwa & ".sqlite")
        SyncLock Bazy
            ' Unlike SQL Server, which refuses a connection to a database that does not exist, a
            ' missing database here is created on first open from the schema file.
            If Not File.Exists(plik) Then
                File.Delete(plik & ".tmp")
                Using c As New SqliteConnection("Data Source=" & plik & ".tmp")
                    c.Open()
                    Wykonaj(c, "PRAGMA journal_mode=WAL")
                    Wykonaj(c, "BEGIN")
                    For Each s In Tlumacz.NaSqlite(File.ReadAllText(Schemat))
                        Wykonaj(c, s)
                    Next
                    Wykonaj(c, "COMMIT")
                End Using
                File.Move(plik & ".tmp", plik)
            End If
        End SyncLock
        Dim con As New SqliteConnection("Data Source=" & plik & ";Default Timeout=30")
        con.Open()
        Return con
    End Function

    Public Sub Wykonaj(c As SqliteConnection, sql As String)
        Using cmd = c.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
