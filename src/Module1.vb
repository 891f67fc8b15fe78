''' <summary>
''' The program's shared settings, held between the forms, and its small text and date helpers.
''' </summary>
Module Module1

    'ライセンス
    Public gstrLicenseMode As String
    Public gstrMacAddress As String

    'DB接続文字列・画像保存先 (ParamDocRoot.dat)
    Public gstrMasterCon As String
    Public gstrXPTrans As String
    Public gstrCapImageDB As String
    Public gstrSaveImagePath As String

    'Excel出力 (ParamDocRoot.dat)
    Public gstrExcelPritMode As String
    Public gstrExcelFullPath As String
    Public gstrExcelInputSheet As String
    Public gstrExcelDispSheet As String
    Public gstrExcelExt As String
    Public gstrPatZokuCsv As String

    '患者マスタ (ParamSQLDB.dat)
    Public gstrMSKanjacon As String
    Public gstrMSKanjaTable As String
    Public gstrMSKanjaID As String
    Public gstrMSKanjaIDCtg As String
    Public gstrMSKanjaNameK As String
    Public gstrMSKanjaNameA As String
    Public gstrMSKanjaGend As String
    Public gstrMSKanjaGendCtg As String
    Public gstrMSKanjaBirth As String

    '印刷
    Public gstrPriterName As String
    Public gstrPrintMode As String
    Public gdefaultPrinterName As String
    Public gstrNextPage As String
    ' One printed line a slot, from index 1. The print code reads up to index 101.
    Public gstrOnelineChar(101) As String

    'キー画像 (Form3 uses 1 to 20)
    Public gstrAssignKeyFile As String
    Public gstrKeyFileName(20) As String

    Public Function GetLeftString(ByVal pstrText As String, ByVal pintLen As Integer) As String
        Return Left(pstrText, pintLen)
    End Function

    Public Function GetRightString(ByVal pstrText As String, ByVal pintLen As Integer) As String
        Return Right(pstrText, pintLen)
    End Function

    ''' <summary>
    ''' Clears gstrOnelineChar, then puts the text in it from index 1, one line a slot. A line
    ''' breaks at each CR LF and after every pintLen characters. Lines past the last slot are
    ''' dropped.
    ''' </summary>
    Public Sub GetCharText(ByVal pstrText As String, ByVal pintLen As Integer)
        Dim i As Integer
        Dim intSlot As Integer
        Dim strLine As String

        For i = 0 To UBound(gstrOnelineChar)
            gstrOnelineChar(i) = ""
        Next i

        intSlot = 1
        For Each strLine In Split(pstrText & "", vbCrLf)
            Do
                If intSlot > UBound(gstrOnelineChar) Then Exit Sub
                gstrOnelineChar(intSlot) = Left(strLine, pintLen)
                strLine = Mid(strLine, pintLen + 1)
                intSlot = intSlot + 1
            Loop While Len(strLine) > 0
        Next
    End Sub

    ''' <summary>
    ''' Turns a yyyyMMdd date into its Japanese era form: 19800316 gives 昭和55年3月16日. Text that
    ''' is not such a date, or lies before 明治, comes back as given.
    ''' </summary>
    Public Function SEI2WA(ByVal pstrDate As String) As String
        Dim dtDate As Date
        Dim strEra() As String = {"令和", "平成", "昭和", "大正", "明治"}
        Dim dtStart() As Date = {#5/1/2019#, #1/8/1989#, #12/25/1926#, #7/30/1912#, #10/23/1868#}
        Dim i As Integer

        If Not Date.TryParseExact(pstrDate & "", "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtDate) Then
            Return pstrDate
        End If
        For i = 0 To UBound(dtStart)
            If dtDate >= dtStart(i) Then
                Return strEra(i) & (dtDate.Year - dtStart(i).Year + 1) & "年" & dtDate.Month & "月" & dtDate.Day & "日"
            End If
        Next i
        Return pstrDate
    End Function

End Module
