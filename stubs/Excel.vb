' Stand-in for Microsoft Excel and its interop types (Microsoft.Office.Interop.Excel), which are a
' host program and are not to be had here. CreateObject("Excel.Application") makes this
' Application through its ProgId. A workbook is a text file of cells, one line each:
' sheet, address and value, separated by tabs. Open reads those lines; SaveAs writes every cell
' of the book the same way, so what the program put into a sheet can be read back.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlFileFormat
        xlCSV = 6
        xlExcel8 = 56
        xlOpenXMLWorkbook = 51
        xlOpenXMLWorkbookMacroEnabled = 52
    End Enum

    <ProgId("Excel.Application")>
    Public Class Application
        Public Event WorkbookBeforeClose(ByVal Wb As Workbook, ByRef Cancel As Boolean)

        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As Workbooks

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Friend Function RaiseBeforeClose(ByVal Wb As Workbook) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent WorkbookBeforeClose(Wb, cancel)
            Return cancel
        End Function

        Public Sub Quit()
            Workbooks.Books.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly App As Application
        Friend ReadOnly Books As New List(Of Workbook)

        Friend Sub New(ByVal app As Application)
            Me.App = app
        End Sub

        ''' <summary>Opens an existing book; a missing file fails as Excel's Open does.</summary>
        Public Function Open(ByVal Filename As String) As Workbook
            Dim book As New Workbook(App)
            For Each line As String In File.ReadAllLines(Filename)
                Dim fields() As String = line.Split(ControlChars.Tab)
                If fields.Length = 3 Then book.Worksheets(fields(0)).Range(fields(1)).Value = fields(2)
            Next
            Books.Add(book)
            Return book
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly App As Application
        Public ReadOnly Property Worksheets As New Sheets

        Friend Sub New(ByVal app As Application)
            Me.App = app
        End Sub

        Public Sub SaveAs(ByVal Filename As String, ByVal FileFormat As XlFileFormat)
            Dim lines As New List(Of String)
            For Each sheet As KeyValuePair(Of String, Worksheet) In Worksheets.ByName
                For Each cell As KeyValuePair(Of String, Range) In sheet.Value.Cells
                    lines.Add(sheet.Key & ControlChars.Tab & cell.Key & ControlChars.Tab & CStr(cell.Value.Value))
                Next
            Next
            File.WriteAllLines(Filename, lines)
        End Sub

        ''' <summary>Closes the book unless a WorkbookBeforeClose handler cancels.</summary>
        Public Sub Close()
            If Not App.RaiseBeforeClose(Me) Then App.Workbooks.Books.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly ByName As New Dictionary(Of String, Worksheet)

        ''' <summary>The sheet of that name, made on first use.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If Not ByName.ContainsKey(CStr(Index)) Then ByName(CStr(Index)) = New Worksheet
                Return ByName(CStr(Index))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Cells As New Dictionary(Of String, Range)

        ''' <summary>One cell: "D2" and "D2:D2" name the same one.</summary>
        Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
            Get
                Dim address As String = CStr(Cell1).Split(":"c)(0).Replace("$", "")
                If Not Cells.ContainsKey(address) Then Cells(address) = New Range
                Return Cells(address)
            End Get
        End Property
    End Class

    Public Class Range
        Public Property Value As Object
    End Class

End Namespace
