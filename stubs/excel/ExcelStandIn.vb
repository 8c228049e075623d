''' <summary>
''' Stand-in for Excel (stubs/excel), made by CreateObject("Excel.Application"). Not Excel: a plain
''' stand-in with only the members that the program calls. It pastes the clipboard's text, rows of
''' tab-separated cells, into a sheet, and SaveAs writes the sheet's cells as tab-separated text, a
''' row a line.
''' </summary>
<ProgId("Excel.Application")>
Public Class Application

    Public Property DisplayAlerts As Boolean = True
    Public ReadOnly Property Workbooks As New Workbooks

    Public Sub Quit()
    End Sub

End Class

Public Class Workbooks

    Public Function Add() As Workbook
        Return New Workbook
    End Function

End Class

Public Class Workbook

    Private ReadOnly Sheets As New List(Of Worksheet) From {New Worksheet}

    ''' <summary>
    ''' index counts from 1.
    ''' </summary>
    Public Function Worksheets(ByVal index As Integer) As Worksheet
        Return Sheets(index - 1)
    End Function

    Public Sub Close()
    End Sub

End Class

Public Class Worksheet

    ''' <summary>
    ''' The cells' text by row and column, both counted from 1.
    ''' </summary>
    Private ReadOnly Values As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, String))

    Public Sub Activate()
    End Sub

    Public Function Cells(ByVal row As Integer, ByVal column As Integer) As Range
        Return New Range(row, column)
    End Function

    Public Function Rows(ByVal row As Integer) As Range
        Return New Range(row, 1)
    End Function

    ''' <summary>
    ''' Pastes the clipboard's text with its top left cell at Destination.
    ''' </summary>
    Public Sub PasteSpecial(Optional ByVal Destination As Object = Nothing, Optional ByVal Link As Object = Nothing, Optional ByVal DisplayAsIcon As Object = Nothing,
                            Optional ByVal IconFileName As Object = Nothing, Optional ByVal IconIndex As Object = Nothing, Optional ByVal IconLabel As Object = Nothing,
                            Optional ByVal NoHTMLFormatting As Object = Nothing)
        Dim target As Range = If(TryCast(Destination, Range), New Range(1, 1))
        Dim lines() As String = System.Windows.Forms.Clipboard.GetText().Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
        For row As Integer = 0 To lines.Length - 1
            Dim cells() As String = lines(row).Split(ChrW(9))
            If Not Values.ContainsKey(target.Row + row) Then Values(target.Row + row) = New SortedDictionary(Of Integer, String)
            For column As Integer = 0 To cells.Length - 1
                Values(target.Row + row)(target.Column + column) = cells(column)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes the cells as tab-separated text, a row a line; a missing cell is empty. FileFormat
    ''' is taken and not followed.
    ''' </summary>
    Public Sub SaveAs(ByVal Filename As String, Optional ByVal FileFormat As Object = Nothing)
        IO.File.WriteAllLines(Filename, Values.Select(Function(row) String.Join(ChrW(9), Enumerable.Range(1, row.Value.Keys.Max()).Select(Function(column) If(row.Value.ContainsKey(column), row.Value(column), "")))))
    End Sub

End Class

Public Class Range

    Public ReadOnly Property Row As Integer
    Public ReadOnly Property Column As Integer
    Public ReadOnly Property Font As New Font

    Public Sub New(ByVal row As Integer, ByVal column As Integer)
        Me.Row = row
        Me.Column = column
    End Sub

End Class

Public Class Font

    Public Property Bold As Boolean

End Class
