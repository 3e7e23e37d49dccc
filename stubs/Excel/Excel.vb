' Stand-in for Excel (Microsoft.Office.Interop.Excel), which is a host program and is not rebuilt
' here. It holds only what Form1.Button8_Click calls. The sheet keeps the values written into its
' cells and, each time a cell is set, is written as text beside the program, in excel-sheet.txt:
' a line a row, cells separated by tabs. Formatting is taken and not shown.

Public Enum XlHAlign
    xlHAlignCenter = -4108
    xlHAlignLeft = -4131
End Enum

Public Class Application
    Private ReadOnly sheet As New Dictionary(Of Tuple(Of Integer, Integer), String)

    Public ReadOnly Property Application As Application
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Workbooks As New Workbooks

    Public Property Visible As Boolean

    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, 1, 1)
        End Get
    End Property

    ''' <summary>An address such as "a1:c1", taken from its first cell.</summary>
    Public ReadOnly Property Range(ByVal address As String) As Range
        Get
            Dim first As String = Split(address, ":")(0).ToUpper()
            Dim letters As String = first.TrimEnd("0123456789".ToCharArray())
            Dim col As Integer = 0
            For Each c As Char In letters
                col = col * 26 + AscW(c) - AscW("A"c) + 1
            Next
            Return New Range(Me, CInt(first.Substring(letters.Length)), col)
        End Get
    End Property

    Friend Sub SetCell(ByVal row As Integer, ByVal col As Integer, ByVal value As String)
        sheet(Tuple.Create(row, col)) = value
        Dim lastRow As Integer = sheet.Keys.Max(Function(cell) cell.Item1)
        Dim lastCol As Integer = sheet.Keys.Max(Function(cell) cell.Item2)
        Dim text As New System.Text.StringBuilder
        For r As Integer = 1 To lastRow
            Dim line(lastCol - 1) As String
            For c As Integer = 1 To lastCol
                Dim v As String = Nothing
                sheet.TryGetValue(Tuple.Create(r, c), v)
                line(c - 1) = v
            Next
            text.AppendLine(String.Join(vbTab, line))
        Next
        System.IO.File.WriteAllText(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "excel-sheet.txt"), text.ToString())
    End Sub
End Class

Public Class Workbooks
    Public Function Add(Optional ByVal Template As Object = Nothing) As Object
        Return Nothing
    End Function
End Class

Public Class Range
    Private ReadOnly app As Application
    Private ReadOnly row, col As Integer

    Friend Sub New(ByVal app As Application, ByVal row As Integer, ByVal col As Integer)
        Me.app = app
        Me.row = row
        Me.col = col
    End Sub

    ''' <summary>The cell at (RowIndex, ColumnIndex), counted from this range's first cell.</summary>
    Default Public Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
        Get
            Return New Range(app, row + CInt(RowIndex) - 1, col + CInt(ColumnIndex) - 1)
        End Get
        Set(ByVal value As Object)
            app.SetCell(row + CInt(RowIndex) - 1, col + CInt(ColumnIndex) - 1, If(value Is Nothing, "", value.ToString()))
        End Set
    End Property

    Public Property MergeCells As Object
    Public Property HorizontalAlignment As Object
    Public Property VerticalAlignment As Object
    Public ReadOnly Property Font As New Font
    Public ReadOnly Property Borders As New Borders
End Class

Public Class Font
    Public Property Bold As Object
    Public Property Size As Object
End Class

Public Class Borders
    Public Property LineStyle As Object
End Class
