Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit.Abstractions

<Assembly: Xunit.TestFramework("Tests.RamaTestow", "Tests")>

''' <summary>
''' xunit's own framework, with the UI thread started before any test: under Mono the first control made
''' fixes, for the whole run, the thread that WinForms' synchronization context posts to, and compiling a
''' test that names Form1's shared fields makes Form1's controls on the test thread.
''' </summary>
Public Class RamaTestow
    Inherits Xunit.Sdk.XunitTestFramework

    Sub New(komunikaty As IMessageSink)
        MyBase.New(komunikaty)
        Program.NaUI(Sub() Return)
    End Sub
End Class

''' <summary>
''' Runs the program's forms the way it runs them: on one UI thread with a message loop, where the
''' program's message boxes and dialogs are answered as a user would answer them.
''' </summary>
Public Module Program
    Public Const Polaczenie As String = "Data Source=127.0.0.1;Initial Catalog=DEMO;User ID=sa;Password=Sfera2026"
    Private watek As Thread
    Private kontrolka As Control
    Private WithEvents zegar As Windows.Forms.Timer

    ''' <summary>Texts of the message boxes shown so far.</summary>
    Public ReadOnly Komunikaty As New List(Of String)
    ''' <summary>Answers for the next message boxes; when empty a box is answered OK (No for a question).</summary>
    Public ReadOnly Odpowiedzi As New Queue(Of DialogResult)
    ''' <summary>Called once for each other modal window the program opens, to act in it as a user.</summary>
    Public Dialog As Action(Of Form)
    Private ReadOnly obsluzone As New HashSet(Of Form)

    Public Sub NaUI(akcja As Action)
        SyncLock Komunikaty
            If watek Is Nothing Then
                Dim gotowy As New ManualResetEvent(False)
                watek = New Thread(Sub()
                                       kontrolka = New Control()
                                       Dim h = kontrolka.Handle
                                       zegar = New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                                       gotowy.Set()
                                       Application.Run()
                                   End Sub) With {.IsBackground = True}
                watek.SetApartmentState(ApartmentState.STA)
                watek.Start()
                gotowy.WaitOne()
            End If
        End SyncLock
        Dim blad As ExceptionDispatchInfo = Nothing
        kontrolka.Invoke(New MethodInvoker(Sub()
                                               Try
                                                   akcja()
                                               Catch ex As Exception
                                                   blad = ExceptionDispatchInfo.Capture(If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex))
                                               End Try
                                           End Sub))
        If blad IsNot Nothing Then blad.Throw()
    End Sub

    Private Sub zegar_Tick(sender As Object, e As EventArgs) Handles zegar.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim tekst = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)
                Komunikaty.Add(If(tekst, f.Text).ToString())
                f.DialogResult = If(Odpowiedzi.Count > 0, Odpowiedzi.Dequeue(), DialogResult.OK)
            ElseIf f.Modal AndAlso f.Visible AndAlso Dialog IsNot Nothing AndAlso obsluzone.Add(f) Then
                Dialog(f)
            End If
        Next
    End Sub

    ''' <summary>An open connection to the stand-in database.</summary>
    Public Function Polacz() As SqlClient.SqlConnection
        Dim c As New SqlClient.SqlConnection(Polaczenie)
        c.Open()
        Return c
    End Function

    ''' <summary>One value read from the stand-in database; the values go in as @p0, @p1, ...</summary>
    Public Function Wartosc(sql As String, ParamArray p As Object()) As Object
        Using c As New SqlClient.SqlConnection(Polaczenie), k As New SqlClient.SqlCommand(sql, c)
            c.Open()
            For i = 0 To p.Length - 1
                k.Parameters.AddWithValue("@p" & i, p(i))
            Next
            Return k.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Calls a member of the program that its own code reaches, public or not.</summary>
    Public Function Wywolaj(cel As Object, nazwa As String, ParamArray args As Object()) As Object
        Dim t = If(TypeOf cel Is Type, DirectCast(cel, Type), cel.GetType())
        Dim m = t.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).
            First(Function(x) x.Name = nazwa AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(If(TypeOf cel Is Type, Nothing, cel), args)
    End Function

    Public Function Pole(cel As Object, nazwa As String) As Object
        Dim t = If(TypeOf cel Is Type, DirectCast(cel, Type), cel.GetType())
        Dim f = t.GetField(nazwa, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static)
        Return f.GetValue(If(TypeOf cel Is Type, Nothing, cel))
    End Function
End Module
