' Shows the send log from sendlog.txt in the application directory as a list with the newest entry
' at the top. The constructor reads the file twice: once to count lines and size logData, then
' again to fill logData in reverse, so index 0 matches list row 0. Each line is comma-separated,
' with fields 1 to 3 holding Base64-encoded UTF-8 text. Selecting a row decodes fields 2 and 3
' into the text boxes. Deleting a row updates the list, the array and the file together, keeping
' row index and array index aligned.
Imports System.Text        'Encoding用
Imports System.IO

Public Class Log

    ''' <summary>
    ''' Raw log lines in reverse file order, so logData(k) is the source of list row k.
    ''' </summary>
    Public logData() As String          'sendlog.txtの内容格納配列
    ''' <summary>
    ''' Number of entries in logData, kept equal to the list's item count.
    ''' </summary>
    Public logNum As Integer            'sendlog.txtの行数
    Public CurDir As String             'カレントディレクトリ

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        CurDir = AppDomain.CurrentDomain.BaseDirectory

        '送信ログの内容をリストにセット
        If File.Exists(CurDir & "\sendlog.txt") Then

            Dim sr As StreamReader
            Dim sr2 As StreamReader

            Dim i As Integer

            'その他のログ格納用変数
            Dim tmpstr(1) As String
            Dim decrep As String

            'ログ読み込み用の一時変数
            Dim linedata As String
            Dim lineconv() As String

            ' This first pass only counts lines, because logData must be sized before it is
            ' filled.
            sr2 = New StreamReader(CurDir & "\sendlog.txt", System.Text.Encoding.Default)

            linedata = sr2.ReadLine
            i = 0

            'ログ行数のカウント
            While Not (linedata Is Nothing)
                i += 1
                linedata = sr2.ReadLine
            End While

            sr2.Close()
            logNum = i            'ログ行数をセット

            'ListViewの表示モードをDetailsに設定
            LogListView.View = View.Details
            '行をクリックしたとき、その行全体を選択するようにする
            LogListView.FullRowSelect = True
            '罫線を引く
            LogListView.GridLines = True

            Dim columnHeader As ColumnHeader = New ColumnHeader()
            Dim columnHeader2 As ColumnHeader = New ColumnHeader()


            columnHeader.Text = "日時"
            columnHeader.Width = 150

            columnHeader2.Text = "宛先"
            columnHeader2.Width = 126


            Dim columnHeaders() As ColumnHeader = New ColumnHeader() {columnHeader, columnHeader2}

            LogListView.Columns.AddRange(columnHeaders)


            ' If the file is empty, logNum is 0 and this gives an empty array, so no rows are
            ' added.
            ReDim logData(logNum - 1)           '配列のサイズを変更
            sr = New StreamReader(CurDir & "\sendlog.txt", System.Text.Encoding.Default)
            linedata = sr.ReadLine
            ' Filling from the last index down puts the newest line first. For example, file lines
            ' A,B,C give logData = C,B,A.
            i = logNum - 1

            'リストが下にいくにつれて古い記録(上にいくほど新しい記録)
            While Not (linedata Is Nothing)
                logData(i) = linedata
                i -= 1
                linedata = sr.ReadLine
            End While

            sr.Close()

            'sendlog.txtから文字列分割・格納
            For j As Integer = 0 To logNum - 1

                'ログを分割して格納
                lineconv = Split(logData(j), ",")   'ファイルから一行読み込み・カンマ区切りで区切り

                'ログをデコード
                'その他の重要ログの取得
                Dim bytes() As Byte
                ' Field 0 is shown as it is. Field 1 is decoded from Base64 and then UTF-8, so a
                ' line with fewer than two fields, or invalid Base64, throws here.
                bytes = Convert.FromBase64String(lineconv(1))
                decrep = Encoding.UTF8.GetString(bytes)

                tmpstr(0) = lineconv(0)
                tmpstr(1) = decrep

                LogListView.Items.Add(New ListViewItem(tmpstr))
            Next

            'リストの先頭を選択状態にする
            If logNum > 0 Then
                LogListView.Items(0).Selected = True
                LogListView.Items(0).Focused = True
                LogListView.Select()
            End If

        Else

            '送信ログを初めて作成時
            '何もしない

        End If


    End Sub

    ''' <summary>
    ''' Looks up the raw line by the row index and decodes fields 2 and 3. This relies on list rows
    ''' and logData staying in the same order.
    ''' </summary>
    Private Sub LogListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogListView.SelectedIndexChanged

        Dim decrep As String
        Dim decrep2 As String

        Dim lvfocus As New ListViewItem

        ' A change of selection also fires when the selection is cleared, so that case does
        ' nothing.
        If LogListView.SelectedItems.Count = 0 Then

            Return

        Else

            lvfocus = LogListView.SelectedItems(0)  'フォーカスが当たっているインデックス情報を取得

            Dim lineget As String
            lineget = logData(lvfocus.Index)

            Dim lineconv() As String        'sendlog.txt内1行の項目区切り変数

            lineconv = Split(lineget, ",")  'ファイルから一行読み込み・カンマ区切りで区切り

            'その他の重要ログの取得
            Dim bytes() As Byte
            bytes = Convert.FromBase64String(lineconv(2))
            decrep = Encoding.UTF8.GetString(bytes)

            bytes = Convert.FromBase64String(lineconv(3))
            decrep2 = Encoding.UTF8.GetString(bytes)

            TextBox1.Text = decrep
            TextBox2.Text = decrep2
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim i As Integer
        Dim j As Integer
        Dim tmp As String
        Dim lineconv() As String        'sendlog.txt内1行の項目区切り変数
        Dim lineget As String
        Dim bytes() As Byte

        Dim lvfocus As New ListViewItem

        If LogListView.SelectedItems.Count = 0 Then

            '何も選択されていないとき

            MessageBox.Show("削除したいログを選択してください", "注意")
            Return

        Else

            lvfocus = LogListView.SelectedItems(0)  'フォーカスが当たっているインデックス情報を取得

            i = lvfocus.Index

            lineget = logData(i)

            lineconv = Split(lineget, ",")  'ファイルから一行読み込み・カンマ区切りで区切り
            bytes = Convert.FromBase64String(lineconv(1))
            tmp = Encoding.UTF8.GetString(bytes)

            ' The confirmation message shows the decoded field 1 of the selected line.
            If MessageBox.Show("本当に「" & tmp & "」のログを削除しますか？", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then

                'yesが選択されたとき

                'リストから選択項目を削除
                LogListView.Items.RemoveAt(i)

                ' Copies every entry except index i, so the new array has one element fewer.
                ' logNum still holds the old count here.
                Dim relogData(logNum - 2) As String

                j = 0

                '配列を上につめる
                For k As Integer = 0 To logNum - 1


                    If Not (k = i) Then
                        relogData(j) = logData(k)
                        j += 1
                    End If
                Next

                ReDim Preserve logData(logNum - 2)

                For k As Integer = 0 To logNum - 2

                    logData(k) = relogData(k)

                Next


                'ログファイルに書き込み
                Dim sw As StreamWriter = New StreamWriter(Mailsend.CurDir & "\sendlog.txt", False, Encoding.Default)

                ' Writes logData from its last index back to 0, which restores oldest-first file
                ' order. For example, C,B,A with B deleted becomes C,A, which is written as A then
                ' C.
                For cnt As Integer = 0 To logNum - 2
                    sw.WriteLine(logData(logNum - 2 - cnt))
                Next
                sw.Flush()
                sw.Close()


                ' logNum is decremented only after the rewrite, because the loops above depend on
                ' the old count.
                logNum = logNum - 1   'ログの数を1つ減らす

                If logNum > 0 Then
                    ' If the last row was deleted, i now equals the count, so the previous row is
                    ' selected. For example, deleting index 2 of 3 rows selects index 1. Otherwise
                    ' the row that moved up into index i is selected.
                    If i = logNum Then
                        LogListView.Items(i - 1).Selected = True
                        LogListView.Items(i - 1).Focused = True
                        LogListView.Select()
                    Else
                        LogListView.Items(i).Selected = True
                        LogListView.Items(i).Focused = True
                        LogListView.Select()
                    End If
                End If

            Else
                'noが選択されたとき
                LogListView.Items(i).Selected = True
                LogListView.Items(i).Focused = True
                LogListView.Select()
            End If

            ' Clears the detail boxes after either a confirmed or a cancelled delete.
            TextBox1.Clear()
            TextBox2.Clear()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
