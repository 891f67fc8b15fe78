''' <summary>
''' Shows four lists of finding words and lets the user copy them into text boxes on Form1. On load,
''' the form moves to the top-left corner and gives each ListView the same columns. It then reads
''' M_ShokenMST in DispOrder order and sends each row to ListView1–4 by its Ctg_Code, "01" to "04".
''' Rows with any other code are skipped. Clicking a row appends that row's 所見 text to the Form1
''' text box paired with that list.
''' </summary>
Public Class Form4

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Only the 所見 column is visible, because the other three columns have width 0. The column
    ''' order must match the order in which AddShokenWord adds sub-items, since the click handlers
    ''' read the 所見 text as SubItems(3).
    ''' </summary>
    Public Sub InisetLV1()
        'ListViewオブジェクトの選択を行に対してにする
        With ListView1
            .FullRowSelect = True
            .GridLines = True
            .View = View.Details
            'カラム情報設定
            .Columns.Add("", 0, HorizontalAlignment.Left)
            .Columns.Add("CtgCode", 0, HorizontalAlignment.Left)
            .Columns.Add("ShokenCode", 0, HorizontalAlignment.Left)
            .Columns.Add("所見", 600, HorizontalAlignment.Left)
        End With
    End Sub
    ''' <summary>
    ''' Same layout as ListView1; keep all four lists in step so SubItems(3) stays the 所見 text.
    ''' </summary>
    Public Sub InisetLV2()
        'ListViewオブジェクトの選択を行に対してにする
        With ListView2
            .FullRowSelect = True
            .GridLines = True
            .View = View.Details
            'カラム情報設定
            .Columns.Add("", 0, HorizontalAlignment.Left)
            .Columns.Add("CtgCode", 0, HorizontalAlignment.Left)
            .Columns.Add("ShokenCode", 0, HorizontalAlignment.Left)
            .Columns.Add("所見", 600, HorizontalAlignment.Left)

        End With
    End Sub
    ''' <summary>
    ''' Same layout as ListView1, for category "03".
    ''' </summary>
    Public Sub InisetLV3()
        'ListViewオブジェクトの選択を行に対してにする
        With ListView3
            .FullRowSelect = True
            .GridLines = True
            .View = View.Details
            'カラム情報設定
            .Columns.Add("", 0, HorizontalAlignment.Left)
            .Columns.Add("CtgCode", 0, HorizontalAlignment.Left)
            .Columns.Add("ShokenCode", 0, HorizontalAlignment.Left)
            .Columns.Add("所見", 600, HorizontalAlignment.Left)

        End With
    End Sub
    ''' <summary>
    ''' Same layout as ListView1, for category "04".
    ''' </summary>
    Public Sub InisetLV4()
        'ListViewオブジェクトの選択を行に対してにする
        With ListView4
            .FullRowSelect = True
            .GridLines = True
            .View = View.Details
            'カラム情報設定
            .Columns.Add("", 0, HorizontalAlignment.Left)
            .Columns.Add("CtgCode", 0, HorizontalAlignment.Left)
            .Columns.Add("ShokenCode", 0, HorizontalAlignment.Left)
            .Columns.Add("所見", 600, HorizontalAlignment.Left)

        End With
    End Sub


    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setting Top and Left to 0 places the form at the top-left corner.
        Me.Top = 0
        Me.Left = 0

        ' Columns are set up before AddShokenWord, so the added sub-items have columns to show in.
        ' These calls add columns, so each must run only once per form instance.
        Call InisetLV1()

        Call InisetLV2()

        Call InisetLV3()

        Call InisetLV4()

        Call AddShokenWord()

    End Sub
    ''' <summary>
    ''' Clears all four lists and fills them again from the master table; columns are left as they
    ''' are, so this can be called again to refresh.
    ''' </summary>
    Public Sub AddShokenWord()
        ' Each count is the number of rows added so far to the matching list.
        Dim i, cnt1, cnt2, cnt3, cnt4 As Integer
        ' Only indices 1 to 3 are used: category code, finding code and finding word.
        Dim strDat(10) As String
        ListView1.Items.Clear()
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        ListView4.Items.Clear()

        cnt1 = 0
        cnt2 = 0
        cnt3 = 0
        cnt4 = 0
        ' The Using blocks dispose the connection, command and adapter even if Fill throws. Fill
        ' opens and closes the connection itself, since it is never opened here.
        Using cn As New OleDb.OleDbConnection
            Using cmd As New OleDb.OleDbCommand
                Using da As New OleDb.OleDbDataAdapter
                    Dim ds As New DataSet
                    Dim dr As DataRow
                    Dim dt As DataTable
                    Dim strTable As String = "M_ShokenMST"

                    cn.ConnectionString = gstrMasterCon
                    cmd.Connection = cn
                    ' Rows are added to each list in read order, so DispOrder sets the on-screen
                    ' order within each category.
                    cmd.CommandText = "SELECT * from " & strTable & " ORDER BY DispOrder"
                    da.SelectCommand = cmd
                    da.Fill(ds, strTable)

                    dt = ds.Tables("M_ShokenMST")
                    'テーブルから１レコード読み込む
                    For i = 0 To dt.Rows.Count - 1
                        dr = dt.Rows(i)
                        ' ToString turns a DBNull code into an empty string, which matches no
                        ' case, so that row is skipped.
                        strDat(1) = dr.Item("Ctg_Code").ToString
                        strDat(2) = dr.Item("Shoken_Code").ToString
                        strDat(3) = dr.Item("ShokenWord").ToString

                        ' Codes are compared as exact strings, so a code such as "1" or "05"
                        ' matches no list.
                        Select Case strDat(1)
                            Case "01"
                                With ListView1
                                    ' Because the list was cleared first and every add in this
                                    ' branch increments cnt1, cnt1 is the index of the row just
                                    ' added. For example, after two "01" rows cnt1 is 2, so the
                                    ' third row is Items(2).
                                    .Items.Add("", cnt1)
                                    .Items(cnt1).SubItems.Add(strDat(1))
                                    .Items(cnt1).SubItems.Add(strDat(2))
                                    .Items(cnt1).SubItems.Add(strDat(3))
                                End With
                                cnt1 = cnt1 + 1
                            Case "02"
                                With ListView2
                                    .Items.Add("", cnt2)
                                    .Items(cnt2).SubItems.Add(strDat(1))
                                    .Items(cnt2).SubItems.Add(strDat(2))
                                    .Items(cnt2).SubItems.Add(strDat(3))
                                End With
                                cnt2 = cnt2 + 1
                            Case "03"
                                With ListView3
                                    .Items.Add("", cnt3)
                                    .Items(cnt3).SubItems.Add(strDat(1))
                                    .Items(cnt3).SubItems.Add(strDat(2))
                                    .Items(cnt3).SubItems.Add(strDat(3))
                                End With
                                cnt3 = cnt3 + 1
                            Case "04"
                                With ListView4
                                    .Items.Add("", cnt4)
                                    .Items(cnt4).SubItems.Add(strDat(1))
                                    .Items(cnt4).SubItems.Add(strDat(2))
                                    .Items(cnt4).SubItems.Add(strDat(3))
                                End With
                                cnt4 = cnt4 + 1
                        End Select


                    Next
                End Using
            End Using
        End Using

    End Sub


    ''' <summary>
    ''' Copies the first selected row's 所見 text into Form1.TextBox8. Each click appends again, so
    ''' clicking the same row twice adds it twice.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim LbCnt1 As Integer
        Dim strDat(10) As String

        LbCnt1 = ListView1.SelectedItems.Count

        ' With no row selected, as in an empty list, the click does nothing.
        If LbCnt1 = 0 Then Exit Sub


        ' Concatenating "" makes the value a string for the length test below.
        strDat(1) = ListView1.SelectedItems(0).SubItems(3).Text & ""
        strDat(2) = Form1.TextBox8.Text & ""
        ' An empty box gets the word alone, with no leading blank line. Otherwise, with "A" in the
        ' box, clicking "B" gives "A", a newline, then "B".
        If Len(strDat(2)) = 0 Then
            Form1.TextBox8.Text = strDat(1)
        Else
            Form1.TextBox8.Text = strDat(2) & vbNewLine & strDat(1)
        End If



    End Sub


    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' Same rule as ListView1_Click, but ListView2 appends to Form1.TextBox9.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        Dim LbCnt1 As Integer
        Dim strDat(10) As String

        LbCnt1 = ListView2.SelectedItems.Count

        If LbCnt1 = 0 Then Exit Sub


        strDat(1) = ListView2.SelectedItems(0).SubItems(3).Text & ""
        strDat(2) = Form1.TextBox9.Text & ""
        If Len(strDat(2)) = 0 Then
            Form1.TextBox9.Text = strDat(1)
        Else
            Form1.TextBox9.Text = strDat(2) & vbNewLine & strDat(1)
        End If

    End Sub

    Private Sub ListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Same rule as ListView1_Click, but ListView4 appends to Form1.TextBox10.
    ''' </summary>
    Private Sub ListView4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView4.Click
        Dim LbCnt1 As Integer
        Dim strDat(10) As String

        LbCnt1 = ListView4.SelectedItems.Count

        If LbCnt1 = 0 Then Exit Sub


        strDat(1) = ListView4.SelectedItems(0).SubItems(3).Text & ""
        strDat(2) = Form1.TextBox10.Text & ""
        If Len(strDat(2)) = 0 Then
            Form1.TextBox10.Text = strDat(1)
        Else
            Form1.TextBox10.Text = strDat(2) & vbNewLine & strDat(1)
        End If


    End Sub

    Private Sub ListView4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView4.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Same rule as ListView1_Click, but ListView3 appends to Form1.TextBox18. The box numbers do
    ''' not follow the list numbers, so check this pairing when changing it.
    ''' </summary>
    Private Sub ListView3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.Click
        Dim LbCnt1 As Integer
        Dim strDat(10) As String

        LbCnt1 = ListView3.SelectedItems.Count

        If LbCnt1 = 0 Then Exit Sub


        strDat(1) = ListView3.SelectedItems(0).SubItems(3).Text & ""
        strDat(2) = Form1.TextBox18.Text & ""
        If Len(strDat(2)) = 0 Then
            Form1.TextBox18.Text = strDat(1)
        Else
            Form1.TextBox18.Text = strDat(2) & vbNewLine & strDat(1)
        End If
    End Sub

    Private Sub ListView3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView3.SelectedIndexChanged

    End Sub
End Class
