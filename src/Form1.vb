' Holds the data-entry form for examination reports, stored in the T_DocRpt table of an Access
' database reached through OleDb. On load it checks the license and reads a path file into shared
' global connection strings, which every later query depends on. It then fills the lookup lists.
' Saving inserts or updates the row keyed by the hidden TextBox16 value. Searching builds a
' filtered query into ListView1, and opening a listed row clears the form and reloads it through
' SetRpt, so TextBox16 is what ties a loaded report to its next save.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Text
Imports NoudockReport.Module1
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses in this class attach to these controls' events.
    ''' </summary>
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents lbltmp As System.Windows.Forms.Label

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strMacAddress As String
        Dim strkey As String

        ' Starts in mode "00" and lets ChkLicense change the shared mode before the checks below
        ' read it.
        gstrLicenseMode = "00"
        strMacAddress = GetMacAddress() '64bit対応
        ChkLicense(strMacAddress)
        gstrMacAddress = strMacAddress

        GetPassword()

        ' In mode "01" the license entry controls are hidden. Any other mode titles the window as
        ' a trial copy and hides Button9, whose handler saves the report.
        If gstrLicenseMode = "01" Then
            TextBox19.Visible = False
            Label19.Visible = False
            TextBox20.Visible = False
            Label20.Visible = False
            Label21.Visible = False
            Button20.Visible = False
            Button21.Visible = False
        Else
            Me.Text = "脳ドック報告書  Example Medical　試用版です。ライセンスを登録して下さい。"
            Button9.Visible = False
        End If

        '################################################
        'パス設定
        'DocMaster DocTrans Image のパス設定
        '################################################
        PathSet()

        'Set SQL DB
        Call GetSQLDB()


        '################################################
        '報告書入力
        '################################################

        With ComboBox1 '性別
            ' Each Load call adds these items without clearing first, so the lists rely on Load
            ' running once per form instance.
            .Items.Add("M")
            .Items.Add("F")
            .Text = ""
        End With
        With ComboBox2 'フォローページNo
            ' Follow-up page numbers 1 to 6, with page 1 preselected.
            .Items.Add("1")
            .Items.Add("2")
            .Items.Add("3")
            .Items.Add("4")
            .Items.Add("5")
            .Items.Add("6")
            .Text = "1"
        End With

        With ComboBox4 'コース
            ' The leading empty item lets a report be saved with no course.
            .Items.Add("")
            .Items.Add("Aコース")
            .Items.Add("Bコース")
            .Items.Add("Cコース")
            .Text = ""
        End With

        DateTimePicker1.Value = Date.Today
        ' DateTimePicker2 drives the month and exact-date search filters in Button1_Click.
        ' DateTimePicker3 is the reading date saved as Dokueibi.
        DateTimePicker2.Value = Date.Today '20150505
        DateTimePicker3.Value = Date.Today '2016020

        InisetLV1()
        InisetLV2()


        'ComboBox3 登録者
        AddDoc()

        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False

        '################################################
        '###業者情報 2016/01/14
        ' After the combos are filled, so that their reset does not clear the order's values.
        '################################################
        Call GetOrderInfo()


        '画像フォルダ作成
        '***************************************

        'key image
        strkey = "C:\meldaria\keyimage"
        ' CreateDirectory does nothing if the folder already exists, so repeated starts are
        ' harmless. The trailing backslash still yields the same folder.
        Directory.CreateDirectory(strkey & "\")
        strkey = "C:\TELNOVIA"
        Directory.CreateDirectory(strkey & "\")
        '******************************************************************
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The button text shows the state to switch to next: "H" expands the list to 578 pixels,
        ' and "L" shrinks it back to 121.
        If Button2.Text = "H" Then
            Button2.Text = "L"
            ListView1.Height = 578
        Else
            Button2.Text = "H"
            ListView1.Height = 121
        End If
    End Sub

    Public Sub InisetLV1()
        With ListView1
            .FullRowSelect = True
            .GridLines = True
            .View = View.Details
            .Columns.Add("検査日", 100, HorizontalAlignment.Left)
            ' Zero width hides this column. It still takes the Satsuei_No value that Button1_Click
            ' adds as the first subitem.
            .Columns.Add("TF No", 0, HorizontalAlignment.Left)
            .Columns.Add("患者ID", 100, HorizontalAlignment.Left)
            .Columns.Add("患者名", 200, HorizontalAlignment.Left)
            .Columns.Add("性別", 60, HorizontalAlignment.Left)
            .Columns.Add("生年月日", 200, HorizontalAlignment.Left)
            ' Zero-width column. Button1_Click adds its rows positionally, so the record key ends
            ' up as subitem 7, which Button3_Click reads.
            .Columns.Add("SatsueiID", 0, HorizontalAlignment.Left)
        End With
    End Sub

    ''' <summary>
    ''' Saves the form as one T_DocRpt row. If a row with the current key exists it is updated,
    ''' otherwise a new row is inserted.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim strkey As String
        Dim strdata() As String
        Dim strValue As String
        Dim strType As String
        Dim nParam As Integer

        Dim SQLCmd As OleDb.OleDbCommand
        Dim SQLCon As OleDb.OleDbConnection
        Dim MyreadDr As OleDb.OleDbDataReader

        ReDim strdata(50)
        '//////////////////////////////////////////
        '// key
        '// 新規ならsatsuei_id→今日の日付設定
        '//////////////////////////////////////////
        strkey = TextBox16.Text & ""
        ' A blank key means a new report. The generated timestamp key is written back to
        ' TextBox16, so pressing save again updates the same row instead of adding another.
        If Len(strkey) = 0 Then
            strkey = Format(Date.Now, "yyyyMMddHHmmss")
            TextBox16.Text = strkey
        End If

        ' Slots 1 to 19 follow the column order of the INSERT and UPDATE statements below, and the
        ' loops bind them by that position. Changing a slot here means changing both column lists.
        strdata(1) = Format(DateTimePicker1.Value, "yyyyMMdd") '検査日
        strdata(2) = TextBox1.Text & "" '患者ID
        strdata(3) = TextBox2.Text & "" '患者名カナ
        strdata(4) = TextBox3.Text & "" '患者名備考
        strdata(5) = TextBox4.Text & "" '生年月日
        strdata(6) = ComboBox1.Text & "" '性別
        strdata(7) = ComboBox3.Text & "" '登録者
        strdata(8) = TextBox10.Text & "" 'U/S所見
        strdata(9) = TextBox8.Text & "" '臨床所見
        strdata(10) = TextBox9.Text & "" '所見
        strdata(11) = TextBox17.Text & "" 'フォロー
        strdata(12) = TextBox11.Text & "" 'filename
        strdata(13) = TextBox12.Text & "" 'filename
        strdata(14) = TextBox13.Text & "" 'filename
        strdata(15) = TextBox14.Text & "" 'filename
        strdata(16) = TextBox15.Text & "" 'filename
        strdata(17) = Format(DateTimePicker3.Value, "yyyyMMdd") '読影日
        strdata(18) = ComboBox4.Text & "" 'コース
        strdata(19) = TextBox18.Text & "" 'エコー所見

        SQLCon = New OleDb.OleDbConnection
        SQLCmd = New OleDb.OleDbCommand
        Try
            strType = "T_DocRpt"
            SQLCon.ConnectionString = gstrXPTrans
            SQLCmd.Connection = SQLCon
            '新規データか
            SQLCmd.CommandText = "SELECT * FROM T_DocRpt WHERE Satsuei_ID = ?"
            ' OleDb binds "?" placeholders by position, so the parameter name is only a label.
            SQLCmd.Parameters.AddWithValue("@Satsuei_ID", strkey)
            SQLCon.Open()
            MyreadDr = SQLCmd.ExecuteReader
            strValue = "00"
            ' An existence check only: strValue becomes "00" when no row has this key and "01"
            ' when one does.
            If MyreadDr.HasRows = False Then
                strValue = "00"
            Else
                strValue = "01"
            End If
            MyreadDr.Close()
            If strValue = "00" Then
                '新規追加
                SQLCmd.CommandText = "INSERT INTO " & strType & " (Satsuei_ID," & _
                "Satsuei_Ymd,Kanja_ID,Kanja_NameK,Kanja_NameA,Kanja_Birth,Kanja_Gend,InputDoc,USShindan," & _
                "RinsyouShndn,Shoken,Follow,FileName0,FileName1,FileName2,FileName3,FileName4,Dokueibi,DocCourse,EchoShindan)" & _
                " VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                ' Clears the key bound for the SELECT before rebinding. That gives 20 parameters,
                ' the key plus slots 1 to 19, for the 20 placeholders.
                SQLCmd.Parameters.Clear()
                SQLCmd.Parameters.AddWithValue("@Satsuei_ID", strkey)
                For nParam = 1 To 19
                    SQLCmd.Parameters.AddWithValue("@p" & nParam, strdata(nParam))
                Next nParam
                SQLCmd.ExecuteNonQuery()
            Else
                'データ存在、更新処理
                SQLCmd.CommandText = "UPDATE " & strType & " SET Satsuei_ID = ?," & _
            "Satsuei_Ymd = ?,Kanja_ID = ?,Kanja_NameK = ?," & _
            "Kanja_NameA = ?,Kanja_Birth = ?,Kanja_Gend = ?," & _
            "InputDoc = ?,USShindan = ?,RinsyouShndn = ?," & _
            "Shoken = ?,Follow = ?,FileName0 = ?," & _
            "FileName1 = ?,FileName2 = ?,FileName3 = ?," & _
            "FileName4 = ?," & _
            "Dokueibi = ?,DocCourse = ?,EchoShindan = ?" & _
            " WHERE Satsuei_ID = ?"
                ' The UPDATE has 21 placeholders: the key (re-set to itself), the 19 values, then
                ' the key again for the WHERE. That is why the key is bound both first and last.
                SQLCmd.Parameters.Clear()
                SQLCmd.Parameters.AddWithValue("@Satsuei_ID", strkey)
                For nParam = 1 To 19
                    SQLCmd.Parameters.AddWithValue("@p" & nParam, strdata(nParam))
                Next nParam
                SQLCmd.Parameters.AddWithValue("@Key", strkey)
                SQLCmd.ExecuteNonQuery()
            End If
            SQLCon.Close()

        Catch ex As Exception
            ' On any failure the connection is closed and only a generic message is shown. The
            ' exception detail is dropped.
            SQLCon.Close()
            MessageBox.Show("SQLアクセスエラー")
        End Try

        ' Runs Button17's handler whether or not the save succeeded.
        Call Button17.PerformClick()

    End Sub

    ''' <summary>
    ''' Lists the reports matching the ticked filters in ListView1, newest examination date first,
    ''' then by patient ID.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strSQL As String
        Dim Where As String
        Dim strdata(10) As String
        Dim intRecords As Integer
        Dim intV As Integer

        ' With no filter ticked the WHERE clause would be empty, so the search does nothing and
        ' the current list stays.
        If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False Then
            Exit Sub
        End If

        '1.検索条件
        Where = ""

        If CheckBox1.Checked Then '当月
            ' The month filter compares yyyyMMdd strings from day 01 to day 31 of the picked
            ' month. Being a string comparison, the "31" upper bound also covers shorter months.
            Where = Where & " And Satsuei_Ymd >= '" & GetLeftString(Format(DateTimePicker2.Value, "yyyyMMdd"), 6) & "01" & "'"
            Where = Where & " And Satsuei_Ymd <= '" & GetLeftString(Format(DateTimePicker2.Value, "yyyyMMdd"), 6) & "31" & "'"
        End If

        If CheckBox2.Checked Then '日付
            Where = Where & " And Satsuei_Ymd = '" & Format(DateTimePicker2.Value, "yyyyMMdd") & "'"
        End If
        If CheckBox3.Checked Then 'ID
            ' ID and name use placeholders, bound below in this same order. OleDb matches them by
            ' position, so these two conditions must keep this order.
            Where = Where & " And Kanja_ID = ?"
        End If
        If CheckBox4.Checked Then '患者名
            Where = Where & " And Kanja_NameK Like ?"
        End If

        ' Every condition was added with a leading " And " of five characters, so Mid from
        ' position 6 drops the first one.
        Where = "WHERE " & Mid(Where, 6)
        strSQL = "SELECT * FROM T_DocRpt " & Where & " ORDER BY Satsuei_Ymd DESC, Kanja_ID"

        ' 2.一覧クリア
        ListView1.Items.Clear()
        intV = 0
        Using SQLCon As New OleDb.OleDbConnection
            Using SQLCmd As New OleDb.OleDbCommand
                Using DAdpter As New OleDb.OleDbDataAdapter  'データアダプタ
                    Dim Mydataset As New DataSet  'データセット
                    Dim myRow As DataRow
                    Dim myTable As DataTable  'データテーブル
                    Dim strTable As String = "T_DocRpt"
                    SQLCon.ConnectionString = gstrXPTrans
                    SQLCmd.Connection = SQLCon
                    SQLCmd.CommandText = strSQL
                    If CheckBox3.Checked Then
                        SQLCmd.Parameters.AddWithValue("@Kanja_ID", TextBox6.Text)
                    End If
                    If CheckBox4.Checked Then
                        ' The trailing % turns the name filter into a prefix match on Kanja_NameK.
                        SQLCmd.Parameters.AddWithValue("@Kanja_NameK", TextBox7.Text & "%")
                    End If
                    DAdpter.SelectCommand = SQLCmd
                    DAdpter.Fill(Mydataset, strTable)
                    myTable = Mydataset.Tables("T_DocRpt") 'データテーブルを得る
                    ' データの輪唱
                    For intRecords = 0 To myTable.Rows.Count - 1
                        myRow = myTable.Rows(intRecords)
                        strdata(1) = myRow.Item("Satsuei_Ymd").ToString
                        strdata(2) = myRow.Item("Satsuei_No").ToString
                        strdata(3) = myRow.Item("Kanja_ID").ToString
                        strdata(4) = myRow.Item("Kanja_NameK").ToString
                        strdata(5) = myRow.Item("Kanja_Gend").ToString
                        strdata(6) = myRow.Item("Kanja_Birth").ToString
                        strdata(7) = myRow.Item("Dokueibi").ToString
                        strdata(8) = myRow.Item("Satsuei_ID").ToString
                        With ListView1
                            ' intV tracks the index of the item just added, so its subitems go
                            ' onto that row. Satsuei_ID is added last and becomes SubItems(7),
                            ' which Button3_Click reads as the key.
                            .Items.Add(strdata(1), intV)
                            .Items.Item(intV).SubItems.Add(strdata(2))
                            .Items.Item(intV).SubItems.Add(strdata(3))
                            .Items.Item(intV).SubItems.Add(strdata(4))
                            .Items.Item(intV).SubItems.Add(strdata(5))
                            .Items.Item(intV).SubItems.Add(strdata(6))
                            .Items.Item(intV).SubItems.Add(strdata(7))
                            .Items.Item(intV).SubItems.Add(strdata(8))
                        End With
                        intV = intV + 1
                    Next intRecords

                    ' Leaving inside the Using blocks still disposes the adapter, command and
                    ' connection.
                    Exit Sub
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Reads ParamDocRoot.dat from the program folder and turns its first line, a comma-separated
    ''' list, into the shared database connection strings and report settings.
    ''' </summary>
    Public Sub PathSet()
        Dim strValue As String
        Dim nCount As Integer
        Dim strDat() As String
        Dim strTemp() As String
        Dim strPath As String
        Dim strFile As String
        Dim strFullpath As String
        Dim stream As StreamReader

        ReDim strDat(10)

        strPath = My.Application.Info.DirectoryPath
        strFile = "ParamDocRoot.dat"
        strFullpath = strPath & "\" & strFile

        strValue = ""
        strDat(1) = ""

        nCount = 1
        ' Encoding.Default reads the file in the system's ANSI code page. A missing file raises an
        ' exception here, and Form1_Load has no handler for it.
        stream = New StreamReader(strFullpath, System.Text.Encoding.Default)
        Do While stream.Peek <> -1
            ' Only the first line is used for settings. Later lines are only appended into
            ' strDat(1).
            If nCount = 1 Then
                strValue = stream.ReadLine()
            Else
                strDat(1) = strDat(1) & stream.ReadLine() & vbCrLf
            End If
            nCount = nCount + 1
        Loop
        stream.Close()

        'MGP
        strTemp = Split(strValue, ",")
        ' The folder fields are concatenated directly with the file name, so each must end with a
        ' path separator. The line needs at least ten fields (indexes 0 to 9), or the indexing
        ' below throws.
        gstrMasterCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strTemp(0) & "DOCMASTER.mdb;Persist Security Info=False"
        gstrXPTrans = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strTemp(1) & "DOCTRANS.mdb;Persist Security Info=False"
        gstrCapImageDB = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strTemp(3) & "CapImageDoc.mdb;Persist Security Info=False"
        gstrSaveImagePath = strTemp(4)
        gstrExcelPritMode = strTemp(5)
        ' Blank fields fall back to defaults: print mode "01", the report workbook in the startup
        ' folder, and sheets Sheet1 and Sheet2.
        If Len(gstrExcelPritMode) = 0 Then
            gstrExcelPritMode = "01"
        End If
        gstrExcelFullPath = strTemp(6)
        If Len(gstrExcelFullPath) = 0 Then
            gstrExcelFullPath = Application.StartupPath & "\脳ドック報告書.xlsm"
        End If
        gstrExcelInputSheet = strTemp(7)
        If Len(gstrExcelInputSheet) = 0 Then
            gstrExcelInputSheet = "Sheet1"
        End If
        gstrExcelDispSheet = strTemp(8)
        If Len(gstrExcelDispSheet) = 0 Then
            gstrExcelDispSheet = "Sheet2"
        End If

        gstrPatZokuCsv = Trim(strTemp(9))

    End Sub


    ''' <summary>
    ''' Resets every report field to its blank or today value and clears TextBox16, so the next save
    ''' creates a new record. It also removes the files from the key image folder.
    ''' </summary>
    Public Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '登録日付、Fileデータ以外クリア
        Call ClearPic()

        DateTimePicker1.Value = Date.Today
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        ComboBox1.Text = ""
        ComboBox3.Text = ""
        ComboBox4.Text = ""
        TextBox10.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox17.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        TextBox13.Text = ""
        TextBox14.Text = ""
        TextBox15.Text = ""
        TextBox18.Text = ""
        DateTimePicker3.Value = Date.Today '20160120
        TextBox16.Text = ""

        '削除
        DeleteFiles("C:\meldaria\keyimage")
    End Sub


    ''' <summary>
    ''' Fills the registrant list with Doc_NameK from the M_DOC rows whose Ka_Code is "88". Clearing
    ''' first keeps repeated calls from duplicating names.
    ''' </summary>
    Public Sub AddDoc()
        Dim strDoc(10) As String
        Dim cnt As Integer

        ComboBox3.Items.Clear()

        Using SQLCon As New OleDb.OleDbConnection
            Using SQLCmd As New OleDb.OleDbCommand
                Using DAdpter As New OleDb.OleDbDataAdapter  'データアダプタ
                    Dim Mydataset As New DataSet  'データセット
                    Dim myRow As DataRow
                    Dim myTable As DataTable  'データテーブル
                    Dim strTable As String = "M_DOC"
                    SQLCon.ConnectionString = gstrMasterCon
                    SQLCmd.Connection = SQLCon
                    SQLCmd.CommandText = "SELECT * from " & strTable
                    DAdpter.SelectCommand = SQLCmd
                    DAdpter.Fill(Mydataset, strTable)
                    myTable = Mydataset.Tables("M_DOC") 'データテーブルを得る
                    ' データの輪唱
                    For cnt = 0 To myTable.Rows.Count - 1
                        myRow = myTable.Rows(cnt)
                        strDoc(1) = myRow.Item("Ka_Code").ToString
                        strDoc(2) = myRow.Item("Doc_NameK").ToString

                        If strDoc(1) = "88" Then
                            With ComboBox3
                                .Items.Add(strDoc(2))
                            End With

                        End If

                    Next cnt
                    Exit Sub
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Loads the T_DocRpt row with the given Satsuei_ID into the form. No match leaves the form
    ''' unchanged, and if several rows matched, the last one's values would remain.
    ''' </summary>
    Public Sub SetRpt(pstrKey As String)
        Dim strSQL As String
        Dim cnt As Integer
        Dim strdata(50) As String

        strSQL = "SELECT * FROM T_DocRpt WHERE Satsuei_ID = ?"

        Using SQLCon As New OleDb.OleDbConnection
            Using SQLCmd As New OleDb.OleDbCommand
                Using DAdpter As New OleDb.OleDbDataAdapter  'データアダプタ
                    Dim Mydataset As New DataSet  'データセット
                    Dim myRow As DataRow
                    Dim myTable As DataTable  'データテーブル
                    Dim strTable As String = "T_DocRpt"
                    SQLCon.ConnectionString = gstrXPTrans
                    SQLCmd.Connection = SQLCon
                    SQLCmd.CommandText = strSQL
                    SQLCmd.Parameters.AddWithValue("@Satsuei_ID", pstrKey)
                    DAdpter.SelectCommand = SQLCmd
                    DAdpter.Fill(Mydataset, strTable)
                    myTable = Mydataset.Tables("T_DocRpt") 'データテーブルを得る
                    ' データの輪唱
                    For cnt = 0 To myTable.Rows.Count - 1
                        myRow = myTable.Rows(cnt)
                        strdata(1) = myRow.Item("Satsuei_Ymd").ToString
                        ' Rebuilds the stored yyyyMMdd text as yyyy/MM/dd and lets VB convert it
                        ' to a Date. A blank or malformed stored value makes this conversion
                        ' throw.
                        DateTimePicker1.Value = GetLeftString(strdata(1), 4) & "/" _
                        & Mid(strdata(1), 5, 2) & "/" & Mid(strdata(1), 7, 2)
                        TextBox1.Text = myRow.Item("Kanja_ID").ToString
                        TextBox2.Text = myRow.Item("Kanja_NameK").ToString
                        TextBox3.Text = myRow.Item("Kanja_NameA").ToString
                        TextBox4.Text = myRow.Item("Kanja_Birth").ToString
                        ComboBox1.Text = myRow.Item("Kanja_Gend").ToString
                        ComboBox3.Text = myRow.Item("InputDoc").ToString
                        ComboBox4.Text = myRow.Item("DocCourse").ToString
                        TextBox10.Text = myRow.Item("USShindan").ToString
                        TextBox8.Text = myRow.Item("RinsyouShndn").ToString
                        TextBox9.Text = myRow.Item("Shoken").ToString
                        TextBox17.Text = myRow.Item("Follow").ToString
                        TextBox18.Text = myRow.Item("EchoShindan").ToString
                        TextBox11.Text = myRow.Item("FileName0").ToString
                        TextBox12.Text = myRow.Item("FileName1").ToString
                        TextBox13.Text = myRow.Item("FileName2").ToString
                        TextBox14.Text = myRow.Item("FileName3").ToString
                        TextBox15.Text = myRow.Item("FileName4").ToString
                        strdata(1) = myRow.Item("Dokueibi").ToString
                        DateTimePicker3.Value = GetLeftString(strdata(1), 4) & "/" _
                        & Mid(strdata(1), 5, 2) & "/" & Mid(strdata(1), 7, 2)
                        ' Restoring the key means a later save updates this record instead of
                        ' inserting a new one.
                        TextBox16.Text = myRow.Item("Satsuei_ID").ToString
                    Next cnt
                    Exit Sub
                End Using
            End Using
        End Using

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ii As Integer
        Dim strkey As String

        ii = ListView1.Items.Count
        If ii = 0 OrElse ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' Clearing first keeps a previous report's values from surviving in fields the loaded row
        ' leaves blank.
        Call Button5.PerformClick() '報告書　クリア

        ' SubItems(7) is the Satsuei_ID that Button1_Click added as the row's last value.
        strkey = ListView1.SelectedItems(0).SubItems(7).Text & ""
        Call SetRpt(strkey)

        ' Button18's handler runs, then Button16's, after the record is loaded, so they see the
        ' file names SetRpt just filled in.
        Call Button18.PerformClick() '報告書　fileクリア

        Call Button16.PerformClick() 'file表示

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call Button3.PerformClick()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Shows the age at examination from the birth date in TextBox4 and the date in
    ''' DateTimePicker1.
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox4.TextChanged
        Dim strdata(10) As String

        '年令表示
        '/削除
        strdata(1) = TextBox4.Text & ""
        strdata(1) = Replace(strdata(1), "/", "")
        strdata(2) = Format(DateTimePicker1.Value, "yyyyMMdd")
        ' Only an 8-character date, once slashes are removed, is used. Anything shorter or longer
        ' blanks the age.
        If Len(strdata(1)) = 8 Then
            ' Both dates are read as yyyyMMdd numbers, and the year count is the difference
            ' divided by 10000, truncated. For example, 43 years less a few days gives a
            ' difference like 439995, so Int gives 43 until the MMdd of the birthday is reached.
            TextBox5.Text = Int((Val(strdata(2)) - Val(strdata(1))) / 10000)
        Else
            TextBox5.Text = ""
        End If

    End Sub

End Class
