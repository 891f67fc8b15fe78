' Printer chooser dialog. It lists the installed printers. OK stores the chosen name, sets
' gstrPrintMode to "OK", saves the current default printer name and makes the choice the default.
' Cancel, or closing any other way, leaves the mode "NG".
Option Strict On
Option Explicit On

Imports System.Drawing.Printing

Public Class Form2

	''' <summary>
	''' Setting "NG" on load means closing the window without OK counts as a cancel.
	''' </summary>
	Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		OnInisetLV01()
		gstrPriterName = ""
		gstrPrintMode = "NG"
	End Sub

	Private Sub OnInisetLV01() 'プリンター選択
		Dim iCount As Integer
		Dim strPrinter As String
		With Me.ListView1
			.View = View.Details
			.Columns.Add("プリンター", 300, HorizontalAlignment.Left)
		End With
		ListView1.Items.Clear() '20160307
		For Each strPrinter In PrinterSettings.InstalledPrinters
			ListView1.Items.Add(strPrinter, 0)
		Next

		iCount = Me.ListView1.Items.Count
		If iCount >= 1 Then
			Me.ListView1.Items.Item(0).Selected = True '1行目をフォーカス
			Me.ListView1.Select() 'フォーカス
		End If
	End Sub

	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		gstrPriterName = ""
		gstrPrintMode = "NG"
		Me.Close()
	End Sub

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Dim pd As System.Drawing.Printing.PrintDocument

		If Me.ListView1.SelectedItems.Count = 0 Then Exit Sub
		' Appending "" turns a Nothing text into an empty string.
		gstrPriterName = Me.ListView1.SelectedItems.Item(0).SubItems(0).Text & ""
		gstrPrintMode = "OK"
		' A new PrintDocument starts on the system default printer, so the old default is captured
		' before SetDefaultPrinter changes it.
		pd = New System.Drawing.Printing.PrintDocument
		gdefaultPrinterName = pd.PrinterSettings.PrinterName
		'デフォルトのプリンタ名を取得する
		Call SetDefaultPrinter(gstrPriterName)
		Me.Close()
	End Sub

	Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click

		Dim iCount As Integer
		iCount = Me.ListView1.Items.Count
		If iCount = 0 Then Exit Sub

	End Sub
End Class
