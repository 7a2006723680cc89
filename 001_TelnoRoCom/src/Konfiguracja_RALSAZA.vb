Imports System.Text.RegularExpressions
Namespace TelnoRoCom
''' <summary>
''' A program's configuration record in the database: table dbo.prg_Konfiguracja, one row per program
''' number and configuration number, created when missing.
''' </summary>
Public Class Konfiguracja_RALSAZA
    Public Const NipDemo As String = "111-11-11-111"

    Private ReadOnly PConn As SqlConnection
    Private ReadOnly PNr As Integer
    Private ReadOnly PProgramNr As Byte
    Private ReadOnly PTrans As SqlTransaction

    Public VBool1 As Boolean
    Public VStr1 As String = ""

    Sub New(ByVal mycon As SqlConnection, ByVal NrKonfiguracji As Integer, ByVal ProgramNumer As Byte, Optional ByVal trans As SqlTransaction = Nothing)
        PConn = mycon
        PNr = NrKonfiguracji
        PProgramNr = ProgramNumer
        PTrans = trans
        ' A failing select means the table is missing, as in create_table_twdp.
        Dim dt As New DataTable
        If Wspolne_RALSAZA.sql_Select(PConn, True, dt, "SELECT COUNT(*) FROM prg_Konfiguracja", Nothing, PTrans, 30, Nothing) Then Return
        Try
            Using cmd As New SqlCommand("CREATE TABLE [dbo].[prg_Konfiguracja] ([kf_Program] [tinyint] NOT NULL, [kf_Nr] [int] NOT NULL, [kf_VBool1] [bit] NOT NULL, [kf_VStr1] [varchar] (255) NOT NULL)", PConn, PTrans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Wspolne_RALSAZA.blad("Błąd tworzenia tabeli konfiguracji programu", ex, PConn)
        End Try
    End Sub

    Private Function Polecenie(ByVal sql As String, ByVal trans As SqlTransaction) As SqlCommand
        Dim cmd As New SqlCommand(sql, PConn, If(trans, PTrans))
        cmd.Parameters.AddWithValue("@program", CInt(PProgramNr))
        cmd.Parameters.AddWithValue("@nr", PNr)
        Return cmd
    End Function

    ''' <summary>
    ''' True when the record exists; its values are then loaded into VBool1 and VStr1.
    ''' </summary>
    Public Function ConfigurationExists(Optional ByVal trans As SqlTransaction = Nothing) As Boolean
        Try
            Using cmd = Polecenie("SELECT kf_VBool1, kf_VStr1 FROM prg_Konfiguracja WHERE kf_Program = @program AND kf_Nr = @nr", trans)
                Using rd = cmd.ExecuteReader()
                    If Not rd.Read() Then Return False
                    VBool1 = CBool(rd("kf_VBool1"))
                    VStr1 = rd("kf_VStr1").ToString
                    Return True
                End Using
            End Using
        Catch ex As Exception
            Wspolne_RALSAZA.blad("Błąd odczytu konfiguracji programu", ex, PConn)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes VBool1 and VStr1 (update, or insert when the record is missing).
    ''' </summary>
    Public Function WriteConfig(Optional ByVal trans As SqlTransaction = Nothing, Optional ByVal opis_bledu As String = Nothing) As Boolean
        Try
            Using cmd = Polecenie("UPDATE prg_Konfiguracja SET kf_VBool1 = @b1, kf_VStr1 = @s1 WHERE kf_Program = @program AND kf_Nr = @nr", trans)
                cmd.Parameters.AddWithValue("@b1", VBool1)
                cmd.Parameters.AddWithValue("@s1", If(VStr1, ""))
                If cmd.ExecuteNonQuery() = 0 Then
                    cmd.CommandText = "INSERT INTO prg_Konfiguracja (kf_Program, kf_Nr, kf_VBool1, kf_VStr1) VALUES (@program, @nr, @b1, @s1)"
                    cmd.ExecuteNonQuery()
                End If
            End Using
            Return True
        Catch ex As Exception
            Wspolne_RALSAZA.blad(If(opis_bledu, "Błąd zapisu konfiguracji programu"), ex, PConn)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The trial check; False means the program may not run. A licensed run (demo False) goes on. So does
    ''' a run whose licence read at start (RALSAZALicense.Aktualna, valid) is for this entity when it is not
    ''' the DEMO one: demo is cleared and okNip, Licencja_Numer and WersjaUprawnien are taken from the
    ''' licence, without a message. A demo run up to DemoData goes on with the trial message (KomAktywacja
    ''' the first time in this database, recorded as configuration 0, then KomTestowa). After DemoData
    ''' only the DEMO entity (NIP 111-11-11-111) goes on, with lb_werDemo shown; any other entity is
    ''' refused with KomDemo. DemoData is never changed here. The templates' &lt;RegProj&gt;, &lt;DemoData&gt;,
    ''' &lt;cr&gt; (line break), &lt;c&gt; and &lt;b&gt; (dropped) are filled in; BezKomunikatu shows no message.
    ''' </summary>
    Public Shared Function SprawdzWersjaDemoCzasowa(ByVal ProgramNumer As Byte, ByRef demo As Boolean, ByVal WersjaDoPisania As Boolean, ByRef WersjaUprawnien As Integer,
            ByVal mycon As SqlConnection, ByVal RegProj As String, ByRef DemoData As Date, ByRef Licencja_Numer As Integer, ByVal lb_werDemo As Label, ByRef okNip As String,
            ByVal BezKomunikatu As Boolean, ByVal KomAktywacja As String, ByVal KomTestowa As String, ByVal KomDemo As String) As Boolean
        If Not demo Then Return True
        Dim lic = RALSAZALicense.Aktualna
        If lic IsNot Nothing AndAlso lic.Odczytana AndAlso Wspolne_RALSAZA.SprawdzNip(mycon, lic.NIP, False) AndAlso Not Wspolne_RALSAZA.SprawdzNip(mycon, NipDemo, False) Then
            demo = False
            okNip = lic.NIP
            Licencja_Numer = lic.Numer
            WersjaUprawnien = lic.WersjaUprawnien
            Return True
        End If
        Dim dd As Date = DemoData
        Dim pokaz = Sub(kom As String)
                        If BezKomunikatu Then Return
                        kom = Regex.Replace(kom.Replace("<RegProj>", RegProj).Replace("<DemoData>", dd.ToString("yyyy-MM-dd")).Replace("<cr>", vbCrLf), "</?[cb]>", "")
                        MsgBox(kom, MsgBoxStyle.Information, RegProj)
                    End Sub

        If Date.Today <= DemoData Then
            Dim k As New Konfiguracja_RALSAZA(mycon, 0, ProgramNumer)
            If k.ConfigurationExists() Then
                pokaz(KomTestowa)
            Else
                k.VStr1 = Date.Today.ToString("yyyy-MM-dd")
                k.WriteConfig()
                pokaz(KomAktywacja)
            End If
            Return True
        End If

        If Wspolne_RALSAZA.SprawdzNip(mycon, NipDemo, False) Then
            lb_werDemo.Visible = True
            Return True
        End If
        pokaz(KomDemo & "<cr><cr>Wybrany podmiot nie jest podmiotem DEMO - program zostanie zamknięty.")
        Return False
    End Function
End Class
End Namespace
