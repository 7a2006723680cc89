' Stand-in for the third-party multi-column combo box MTGCComboBox, which can't be had here: a plain
' ComboBox with the members the dobierz_towar form sets. Colours, grid lines and mouse settings are kept
' as values only; the items come from SourceDataTable (the columns named in SourceDataString, or the
' first ColumnNum columns) when LoadingType is DaDataTable.
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Public Class MTGCComboBox
    Inherits ComboBox

    Public Enum CaricamentoCombo
        Manuale
        DaDataTable
    End Enum
    Public Enum TipiBordi
        Fisso
        FlatXP
    End Enum
    Public Enum CustomDropDownStyle
        DropDown
        DropDownList
    End Enum

    ''' <summary>One item: Text is the first column's value (what the box shows), the rest the other columns.</summary>
    Public Class Wiersz
        Public Property Text As String
        Public Property Kolumny As String()
        ''' <summary>
        ''' Each item is shown as a single line of its column values joined by " | ", whereas
        ''' MTGCComboBox itself lays the values out in separate columns.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Join(" | ", Kolumny)
        End Function
    End Class

    Private PLoadingType As CaricamentoCombo = CaricamentoCombo.Manuale
    Private PSourceDataTable As DataTable
    Private PSourceDataString As String()

    Public Property ArrowBoxColor As Color
    Public Property ArrowColor As Color
    Public Property BindedControl As Object
    Public Shadows Property BorderStyle As TipiBordi
    Public Property CharacterCasing As CharacterCasing
    Public Property ColumnNum As Integer = 1
    Public Property ColumnWidth As String
    Public Property DisabledArrowBoxColor As Color
    Public Property DisabledArrowColor As Color
    Public Property DisabledBackColor As Color
    Public Property DisabledBorderColor As Color
    Public Property DisabledForeColor As Color
    Public Property DropDownBackColor As Color
    Public Property DropDownForeColor As Color
    Public Property GridLineColor As Color
    Public Property GridLineHorizontal As Boolean
    Public Property GridLineVertical As Boolean
    Public Property ManagingFastMouseMoving As Boolean
    Public Property ManagingFastMouseMovingInterval As Integer

    Public Shadows Property DropDownStyle As CustomDropDownStyle
        Get
            Return If(MyBase.DropDownStyle = ComboBoxStyle.DropDownList, CustomDropDownStyle.DropDownList, CustomDropDownStyle.DropDown)
        End Get
        Set(value As CustomDropDownStyle)
            MyBase.DropDownStyle = If(value = CustomDropDownStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
        End Set
    End Property

    Public Property LoadingType As CaricamentoCombo
        Get
            Return PLoadingType
        End Get
        Set(value As CaricamentoCombo)
            PLoadingType = value
            Wypelnij()
        End Set
    End Property

    Public Property SourceDataTable As DataTable
        Get
            Return PSourceDataTable
        End Get
        Set(value As DataTable)
            PSourceDataTable = value
            Wypelnij()
        End Set
    End Property

    Public Property SourceDataString As String()
        Get
            Return PSourceDataString
        End Get
        Set(value As String())
            PSourceDataString = value
            Wypelnij()
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' The box shows the case the designer asks for, as the original control does.
        Dim t = MyBase.Text
        If CharacterCasing = CharacterCasing.Upper AndAlso t <> t.ToUpper Then
            MyBase.Text = t.ToUpper
            Return
        End If
        If CharacterCasing = CharacterCasing.Lower AndAlso t <> t.ToLower Then
            MyBase.Text = t.ToLower
            Return
        End If
        MyBase.OnTextChanged(e)
    End Sub

    Private Sub Wypelnij()
        If PLoadingType <> CaricamentoCombo.DaDataTable OrElse PSourceDataTable Is Nothing Then Return
        Dim kolumny As String() = PSourceDataString
        If kolumny Is Nothing OrElse kolumny.Length = 0 Then
            kolumny = PSourceDataTable.Columns.Cast(Of DataColumn)().Take(Math.Max(1, ColumnNum)).Select(Function(c) c.ColumnName).ToArray()
        End If
        kolumny = kolumny.Where(Function(k) PSourceDataTable.Columns.Contains(k)).ToArray()
        If kolumny.Length = 0 Then Return
        Dim tekst = MyBase.Text
        BeginUpdate()
        Items.Clear()
        For Each r As DataRow In PSourceDataTable.Rows
            Dim w As New Wiersz With {.Kolumny = kolumny.Select(Function(k) r(k).ToString().Trim()).ToArray()}
            w.Text = w.Kolumny(0)
            Items.Add(w)
        Next
        EndUpdate()
        MyBase.Text = tekst
    End Sub
End Class
