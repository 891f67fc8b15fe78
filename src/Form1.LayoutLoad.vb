' Loads the layout records of one document form into ListView2 and orders them for display.
' InisetLV2 defines the columns, including a zero-width first column holding a sort key and a
' zero-width last column repeating it. Button25_Click clears the rows, reads T_DocForm for
' category 101A page 01 through the master connection, adds one row per record, then sorts by the
' hidden key. Sub-items are added in the same order as the columns InisetLV2 creates, so a change
' to one needs the same change in the other.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only items are cleared here; the columns are never cleared, so each call appends another
    ''' fourteen columns.
    ''' </summary>
    Public Sub InisetLV2()

        With ListView2
            .Items.Clear()
            .FullRowSelect = True
            .GridLines = True
            .View = View.Details
            ' A zero width hides the item-text column, which holds the key that ListView.Sort
            ' orders rows by.
            .Columns.Add("SortColum", 0, HorizontalAlignment.Left)
            .Columns.Add("Ctg", 40, HorizontalAlignment.Left)
            .Columns.Add("Font", 110, HorizontalAlignment.Left)
            .Columns.Add("Bold", 60, HorizontalAlignment.Left)
            .Columns.Add("文字大きさ", 70, HorizontalAlignment.Left)
            .Columns.Add("線太さ", 70, HorizontalAlignment.Left)
            .Columns.Add("X0", 50, HorizontalAlignment.Left)
            .Columns.Add("Y0", 50, HorizontalAlignment.Left)
            .Columns.Add("X1", 50, HorizontalAlignment.Left)
            .Columns.Add("Y1", 50, HorizontalAlignment.Left)
            .Columns.Add("ラベル", 180, HorizontalAlignment.Left)
            .Columns.Add("データ項目", 140, HorizontalAlignment.Left)
            .Columns.Add("データ項目名称", 180, HorizontalAlignment.Left)
            ' Hidden column that receives a copy of the same sort key as the first column.
            .Columns.Add("Item8", 0, HorizontalAlignment.Left)

        End With
    End Sub

#Region " データを読み込む"
    Public Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Dim ii As Integer
        Dim lvii As Integer
        Dim lvArray(20) As String
        Dim strFormNo As String
        Dim strFormPage As String
        Dim tbl2 As DataTable
        Dim rec2 As DataRow
        ListView2.Items.Clear()

        ' Fixed form category and page, so only the layout rows for this one pair are loaded.
        strFormNo = "101A"
        strFormPage = "01"

        lvii = 0
        Using cn As New OleDbConnection
            Using cm As New OleDbCommand
                Using da As New OleDbDataAdapter
                    Dim ds As New DataSet
                    Dim tblName As String = "T_DocForm"

                    cn.ConnectionString = gstrMasterCon
                    cm.Connection = cn
                    ' OleDb binds the ? placeholders by position, not by name, so the two
                    ' AddWithValue calls must stay in this order.
                    cm.CommandText = "SELECT * from " & tblName & " WHERE DocCtg = ? And DocNo = ?"
                    cm.Parameters.AddWithValue("@DocCtg", strFormNo)
                    cm.Parameters.AddWithValue("@DocNo", strFormPage)

                    da.SelectCommand = cm
                    ' Fill opens and closes the connection itself when it finds it closed.
                    da.Fill(ds, tblName)
                    tbl2 = ds.Tables("T_DocForm")

                    For ii = 0 To tbl2.Rows.Count - 1
                        rec2 = tbl2.Rows(ii)
                        lvArray(1) = rec2("Ctg").ToString
                        lvArray(2) = rec2("CtgFont").ToString
                        lvArray(3) = rec2("CtgBold").ToString
                        lvArray(4) = rec2("CtgCharSize").ToString
                        lvArray(5) = rec2("CtgLineSize").ToString
                        lvArray(6) = rec2("CtgX0").ToString
                        lvArray(7) = rec2("CtgY0").ToString
                        lvArray(8) = rec2("CtgX1").ToString
                        lvArray(9) = rec2("CtgY1").ToString
                        lvArray(10) = rec2("CtgLabel").ToString
                        lvArray(11) = rec2("CtgDataItem").ToString
                        lvArray(12) = rec2("CtgDataItemName").ToString
                        ' The key is the category, then Y0, then X0, each coordinate padded to
                        ' four digits, so text order sorts rows by category, then top to bottom,
                        ' then left to right. For example, Ctg "H", X0 "120" and Y0 "35" give
                        ' "H00350120". Val yields 0 for non-numeric text, and values above 9999
                        ' produce more than four digits, which breaks the fixed width.
                        lvArray(13) = lvArray(1) & Format(Val(lvArray(7)), "0000") & Format(Val(lvArray(6)), "0000")

                        With ListView2
                            ' ListViewの行を作る
                            .Items.Add(lvArray(13), lvii)
                            ' その行の列要素を設定していく
                            .Items(lvii).SubItems.Add(lvArray(1))
                            ' Items(lvii) is the row just added, because the list was cleared at
                            ' the start and rows are only appended.
                            .Items(lvii).SubItems.Add(lvArray(2))
                            .Items(lvii).SubItems.Add(lvArray(3))
                            .Items(lvii).SubItems.Add(lvArray(4))
                            .Items(lvii).SubItems.Add(lvArray(5))
                            .Items(lvii).SubItems.Add(lvArray(6))
                            .Items(lvii).SubItems.Add(lvArray(7))
                            .Items(lvii).SubItems.Add(lvArray(8))
                            .Items(lvii).SubItems.Add(lvArray(9))
                            .Items(lvii).SubItems.Add(lvArray(10))
                            .Items(lvii).SubItems.Add(lvArray(11))
                            .Items(lvii).SubItems.Add(lvArray(12))
                            .Items(lvii).SubItems.Add(lvArray(13))
                        End With
                        lvii = lvii + 1

                    Next
                End Using
            End Using
        End Using
        ' Sorts once by item text; setting Sorting back to None stops later inserts from being
        ' placed automatically.
        ListView2.Sorting = SortOrder.Ascending
        ListView2.Sort()
        ListView2.Sorting = SortOrder.None


    End Sub
#End Region

End Class
