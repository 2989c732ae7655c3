' Stand-in for the Excel automation server (ProgId "Excel.Application"), a Windows program that
' can't be had here. Under Mono, CreateObject("Excel.Application") finds the class below by its
' ProgId attribute when this library sits in the program's folder.
' It has only the members datatable2Excel (BulkADUsers/frmBulkADUsers.ExportAndGridEdit.vb) calls:
' Workbooks.Add, Worksheets(1), Range("A1").Resize(r, c).Value = array, Font.Bold,
' Font.ColorIndex, Interior.ColorIndex, UsedRange.EntireColumn.AutoFit, SaveAs, Close, Quit.
' SaveAs writes the cells that were given to the named file as tab-delimited text (UTF-8).
' Formatting is kept in memory only and does not reach the file.

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

<ProgId("Excel.Application")>
Public Class Application
    Private ReadOnly mWorkbooks As New Workbooks()

    Public ReadOnly Property Workbooks() As Workbooks
        Get
            Return mWorkbooks
        End Get
    End Property

    Public Sub Quit()
        ' Nothing runs in the background, so there is nothing to stop.
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly mItems As New List(Of Workbook)

    Public Function Add() As Workbook
        Dim book As New Workbook()
        mItems.Add(book)
        Return book
    End Function
End Class

Public Class Workbook
    Private ReadOnly mWorksheets As New Sheets()

    Public ReadOnly Property Worksheets() As Sheets
        Get
            Return mWorksheets
        End Get
    End Property

    ' Writes the used range of the first worksheet: one line per row, cells separated by tabs.
    ' A cell holding a tab, a line break or a double quote is put in double quotes, and its
    ' double quotes are doubled. Empty cells and DBNull write as empty fields.
    Public Sub SaveAs(ByVal Filename As Object)
        Dim sheet As Worksheet = mWorksheets(1)
        Dim used As Range = sheet.UsedRange
        Dim writer As New StreamWriter(CStr(Filename), False, New UTF8Encoding(False))
        Try
            For r As Integer = used.Row To used.Row + used.Rows - 1
                Dim line As New StringBuilder()
                For c As Integer = used.Column To used.Column + used.Columns - 1
                    If c > used.Column Then line.Append(vbTab)
                    line.Append(CellText(sheet.GetCell(r, c)))
                Next
                writer.WriteLine(line.ToString())
            Next
        Finally
            writer.Close()
        End Try
    End Sub

    Public Sub Close()
    End Sub

    Private Shared Function CellText(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
        Dim text As String = Convert.ToString(value)
        If text.IndexOfAny(New Char() {ControlChars.Tab, ControlChars.Cr, ControlChars.Lf, """"c}) >= 0 Then
            text = """" & text.Replace("""", """""") & """"
        End If
        Return text
    End Function
End Class

Public Class Sheets
    ' A new workbook has one worksheet.
    Private ReadOnly mItems As New List(Of Worksheet)(New Worksheet() {New Worksheet()})

    ' Worksheets are counted from 1.
    Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
        Get
            Return mItems(CInt(Index) - 1)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return mItems.Count
        End Get
    End Property
End Class

Public Class Worksheet
    Friend Const MaxRows As Integer = 65536
    Private ReadOnly mCells As New Dictionary(Of Long, Object)

    ' Range("A1") or Range("B2:D5"): A1-style addresses only.
    Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
        Get
            Dim parts() As String = CStr(Cell1).Split(":"c)
            Dim r1, c1, r2, c2 As Integer
            ParseAddress(parts(0), r1, c1)
            If parts.Length > 1 Then
                ParseAddress(parts(1), r2, c2)
            Else
                r2 = r1
                c2 = c1
            End If
            Return New Range(Me, Math.Min(r1, r2), Math.Min(c1, c2), Math.Abs(r2 - r1) + 1, Math.Abs(c2 - c1) + 1)
        End Get
    End Property

    ' From A1 to the last row and column that hold a value (A1 alone when the sheet is empty).
    Public ReadOnly Property UsedRange() As Range
        Get
            Dim lastRow As Integer = 1
            Dim lastCol As Integer = 1
            For Each pair As KeyValuePair(Of Long, Object) In mCells
                If Not IsEmptyValue(pair.Value) Then
                    lastRow = Math.Max(lastRow, CInt(pair.Key \ 100000))
                    lastCol = Math.Max(lastCol, CInt(pair.Key Mod 100000))
                End If
            Next
            Return New Range(Me, 1, 1, lastRow, lastCol)
        End Get
    End Property

    Friend Function GetCell(ByVal row As Integer, ByVal column As Integer) As Object
        Dim value As Object = Nothing
        mCells.TryGetValue(CellKey(row, column), value)
        Return value
    End Function

    Friend Sub SetCell(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
        mCells(CellKey(row, column)) = value
    End Sub

    Private Shared Function CellKey(ByVal row As Integer, ByVal column As Integer) As Long
        Return CLng(row) * 100000 + column
    End Function

    Private Shared Function IsEmptyValue(ByVal value As Object) As Boolean
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return True
        Return TypeOf value Is String AndAlso CStr(value).Length = 0
    End Function

    Private Shared Sub ParseAddress(ByVal address As String, ByRef row As Integer, ByRef column As Integer)
        Dim text As String = address.Replace("$", "").Trim().ToUpperInvariant()
        Dim i As Integer = 0
        column = 0
        While i < text.Length AndAlso Char.IsLetter(text(i))
            column = column * 26 + (AscW(text(i)) - AscW("A"c) + 1)
            i += 1
        End While
        If column = 0 OrElse i = text.Length Then
            Throw New ArgumentException("Bad cell address: " & address)
        End If
        row = Integer.Parse(text.Substring(i))
    End Sub
End Class

Public Class Range
    Private ReadOnly mSheet As Worksheet
    Private ReadOnly mRow, mColumn, mRows, mColumns As Integer
    Private ReadOnly mFont As New Font()
    Private ReadOnly mInterior As New Interior()

    Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer, ByVal rows As Integer, ByVal columns As Integer)
        mSheet = sheet
        mRow = row
        mColumn = column
        mRows = rows
        mColumns = columns
    End Sub

    Friend ReadOnly Property Row() As Integer
        Get
            Return mRow
        End Get
    End Property

    Friend ReadOnly Property Column() As Integer
        Get
            Return mColumn
        End Get
    End Property

    Friend ReadOnly Property Rows() As Integer
        Get
            Return mRows
        End Get
    End Property

    Friend ReadOnly Property Columns() As Integer
        Get
            Return mColumns
        End Get
    End Property

    Public Function Resize(ByVal RowSize As Object, ByVal ColumnSize As Object) As Range
        Return New Range(mSheet, mRow, mColumn, CInt(RowSize), CInt(ColumnSize))
    End Function

    ' The whole columns this range spans.
    Public ReadOnly Property EntireColumn() As Range
        Get
            Return New Range(mSheet, 1, mColumn, Worksheet.MaxRows, mColumns)
        End Get
    End Property

    ' A two-dimensional array fills the range cell by cell from its lower bounds; a cell outside
    ' the array gets Nothing. Any other value goes into every cell. Reading gives the value of a
    ' single cell, or a two-dimensional array counted from 1 for a larger range.
    Public Property Value() As Object
        Get
            If mRows = 1 AndAlso mColumns = 1 Then Return mSheet.GetCell(mRow, mColumn)
            Dim result As Array = Array.CreateInstance(GetType(Object), New Integer() {mRows, mColumns}, New Integer() {1, 1})
            For r As Integer = 0 To mRows - 1
                For c As Integer = 0 To mColumns - 1
                    result.SetValue(mSheet.GetCell(mRow + r, mColumn + c), r + 1, c + 1)
                Next
            Next
            Return result
        End Get
        Set(ByVal newValue As Object)
            Dim values As Array = TryCast(newValue, Array)
            If values IsNot Nothing AndAlso values.Rank = 2 Then
                Dim r0 As Integer = values.GetLowerBound(0)
                Dim c0 As Integer = values.GetLowerBound(1)
                For r As Integer = 0 To mRows - 1
                    For c As Integer = 0 To mColumns - 1
                        Dim cell As Object = Nothing
                        If r < values.GetLength(0) AndAlso c < values.GetLength(1) Then
                            cell = values.GetValue(r0 + r, c0 + c)
                        End If
                        mSheet.SetCell(mRow + r, mColumn + c, cell)
                    Next
                Next
            Else
                For r As Integer = 0 To mRows - 1
                    For c As Integer = 0 To mColumns - 1
                        mSheet.SetCell(mRow + r, mColumn + c, newValue)
                    Next
                Next
            End If
        End Set
    End Property

    Public ReadOnly Property Font() As Font
        Get
            Return mFont
        End Get
    End Property

    Public ReadOnly Property Interior() As Interior
        Get
            Return mInterior
        End Get
    End Property

    ' Column widths do not exist in a text file.
    Public Sub AutoFit()
    End Sub
End Class

Public Class Font
    Public Property Bold() As Object = False
    Public Property ColorIndex() As Object = 0
End Class

Public Class Interior
    Public Property ColorIndex() As Object = 0
End Class
