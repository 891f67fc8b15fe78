' Opens an Excel workbook through COM and reads two text files into the form's shared globals and
' controls. ExcelOpen keeps each level of the Excel object chain in fields, from application down
' to worksheet, for other Form1 members to use. GetSQLDB fills the global patient-table settings
' from tagged lines in ParamSQLDB.dat. GetOrderInfo copies coded lines from the file named by
' gstrPatZokuCsv into the text and combo boxes. Option Strict Off lets the Object returned by
' CreateObject be assigned to the typed Excel fields without casts.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

	Private xlApp As Excel.Application
	Private xlBooks As Excel.Workbooks
	Private xlBook As Excel.Workbook
	Private xlSheets As Excel.Sheets
	Private xlSheet As Excel.Worksheet
	' ExcelClose sets this so that xlApp_WorkbookBeforeClose lets the book close.
	Private frgClose As Boolean

	''' <summary>
	''' Starts Excel, opens the book and takes the named sheet. gstrExcelExt gets the book's
	''' extension, which the exported file name keeps.
	''' </summary>
	Private Sub ExcelOpen(ByVal FilePath As String, ByVal SheetName As String)
		' Cleared on every open, so the close guard is back in force for the newly opened book.
		frgClose = False
		xlApp = CreateObject("Excel.Application")
		AddHandler xlApp.WorkbookBeforeClose, AddressOf xlApp_WorkbookBeforeClose
		xlBooks = xlApp.Workbooks
		xlBook = xlBooks.Open(FilePath)
		xlSheets = xlBook.Worksheets
		xlSheet = xlSheets(SheetName)
		gstrExcelExt = System.IO.Path.GetExtension(FilePath)
	End Sub

	Public Sub GetSQLDB()
		Dim ii As Integer
		Dim jj As Integer
		Dim fstr(10) As String
		Dim dataitem() As String
		Dim csvFolder As String
		Dim csvFile As String
		Dim strline As String
		Dim strFNm As String
		
		csvFolder = My.Application.Info.DirectoryPath
		csvFile = "ParamSQLDB.dat"
		strFNm = csvFolder & "\" & csvFile
		' Clearing every value first means a key missing from the file leaves an empty string, not
		' a value from an earlier call.
		strline = ""
		fstr(1) = ""
		'インラインの記号%[]の値クリア
		gstrMSKanjacon = ""
		gstrMSKanjaTable = ""
		gstrMSKanjaID = ""
		gstrMSKanjaIDCtg = ""
		gstrMSKanjaNameK = ""
		gstrMSKanjaNameA = ""
		gstrMSKanjaGend = ""
		gstrMSKanjaGendCtg = ""
		gstrMSKanjaBirth = ""
		'ファイルの処理　変換を実行する
		Dim fs As New System.IO.StreamReader(strFNm, System.Text.Encoding.Default)
		' The loop stops at end of file or at a line holding [END], so lines after [END] are
		' ignored.
		While fs.Peek <> -1
			strline = fs.ReadLine
			'[SQL]
			ii = InStr(strline, "[SQL]")
			If ii >= 1 Then
				jj = InStr(strline, "]")
				If jj >= 1 Then
					gstrMSKanjacon = Mid(strline, jj + 1)
				End If
			End If
			'[Table]
			ii = InStr(strline, "[Table]")
			If ii >= 1 Then
				jj = InStr(strline, "]")
				If jj >= 1 Then
					gstrMSKanjaTable = Mid(strline, jj + 1)
				End If
			End If
			'[ID]
			ii = InStr(strline, "[ID]")
			If ii >= 1 Then
				jj = InStr(strline, "]")
				If jj >= 1 Then
					fstr(1) = Mid(strline, jj + 1)
					' Appending ",,," guarantees at least two fields, so index 1 exists. "[ID]PID"
					' splits into "PID", "", "", "", giving an ID of "PID" and an empty category.
					dataitem = Split(fstr(1) & ",,,", ",")
					gstrMSKanjaID = dataitem(0)
					gstrMSKanjaIDCtg = dataitem(1)
				End If
			End If
			'[NameK]
			ii = InStr(strline, "[NameK]")
			If ii >= 1 Then
				jj = InStr(strline, "]")
				If jj >= 1 Then
					gstrMSKanjaNameK = Mid(strline, jj + 1)
				End If
			End If
			'[NameA]
			ii = InStr(strline, "[NameA]")
			If ii >= 1 Then
				jj = InStr(strline, "]")
				If jj >= 1 Then
					gstrMSKanjaNameA = Mid(strline, jj + 1)
				End If
			End If
			'[Gend]
			ii = InStr(strline, "[Gend]")
			If ii >= 1 Then
				jj = InStr(strline, "]")
				If jj >= 1 Then
					fstr(1) = Mid(strline, jj + 1)
					dataitem = Split(fstr(1) & ",,,", ",")
					gstrMSKanjaGend = dataitem(0)
					gstrMSKanjaGendCtg = dataitem(1)
				End If
			End If
			'[Birth]
			ii = InStr(strline, "[Birth]")
			If ii >= 1 Then
				jj = InStr(strline, "]")
				If jj >= 1 Then
					gstrMSKanjaBirth = Mid(strline, jj + 1)
				End If
			End If
			'[END]
			ii = InStr(strline, "[END]")
			If ii >= 1 Then
				Exit While
			End If
		End While
		fs.Close()
	End Sub
	Public Sub GetOrderInfo()
		Dim V As Integer
		Dim U As Integer
		Dim fstr(20) As String
		' An empty path or a missing file returns at once and leaves the controls as they were.
		If Len(gstrPatZokuCsv) = 0 Then
			Exit Sub
		End If
		Dim fCSV As String = gstrPatZokuCsv
		If System.IO.File.Exists(fCSV) = False Then
			'ファイルなし=>空表示にする
			Exit Sub
		End If
		For V = 1 To 20 '初期化
			fstr(V) = ""
		Next V
		U = 1
		Dim fs As New System.IO.StreamReader(fCSV, System.Text.Encoding.Default)
		While fs.Peek <> -1
			' Only the first 20 lines are stored in slots 1 to 20; later lines are read and
			' dropped.
			If U <= 20 Then
				fstr(U) = fs.ReadLine()
			Else
				fs.ReadLine()
			End If
			U = U + 1
		End While
		fs.Close()
		For V = 1 To 20
			' Lines shorter than 4 characters are skipped. Otherwise the two-character code picks
			' the control and the text from character 3 fills it, so "03ABC" sets TextBox3 to
			' "ABC". Unknown codes are ignored, and a repeated code is overwritten by its later
			' line.
			If Len(fstr(V)) >= 4 Then
				Select Case GetLeftString(fstr(V), 2)
					Case "01"
						TextBox1.Text = Mid(fstr(V), 3)
					Case "02"
						TextBox2.Text = Mid(fstr(V), 3)
					Case "03"
						TextBox3.Text = Mid(fstr(V), 3)
					Case "04"
						TextBox4.Text = Mid(fstr(V), 3)
					Case "05"
						ComboBox1.Text = Mid(fstr(V), 3)
					Case "06"
						ComboBox3.Text = Mid(fstr(V), 3)
				End Select
			End If
		Next V
	End Sub
End Class
