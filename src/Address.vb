' Keeps an address book in address.csv, one "name,address" line per entry, and edits it through a
' list view. The constructor reads the file twice: once to count lines and size the parallel User
' and Addr arrays, and again to fill them and the list. The add, delete and move buttons change
' the list rows and the arrays together. Row index is used directly as array index, so both must
' stay in the same order. Saving writes the arrays back to the file, then rereads it to refill
' Mailsend's combo box and user_data before closing the form.
Option Explicit On 
Imports System.IO '入出力を行う
Imports System.Text.RegularExpressions

Public Class Address

      ''' <summary>
      ''' User, Addr and AddrNum are shared by every handler: entry i is User(i) and Addr(i), and
      ''' only indexes 0 to AddrNum - 1 hold entries.
      ''' </summary>
      Public User() As String   '名前(ユーザー)
      Public Addr() As String   'アドレス
      Public AddrNum As Integer '登録件数

      '----------------------------------------
      'コンストラクタ：アドレス帳読み込み
      '----------------------------------------
      Public CurDir As String

     ''' <summary>
     ''' If the file is missing, an empty one is created so later reads succeed. User and Addr then
     ''' stay Nothing and AddrNum stays 0 until Button1 grows them with ReDim Preserve.
     ''' </summary>
     Sub New() ' Address のコンストラクタ

          MyBase.New()

          '  この呼び出しは Windows フォーム デザイナで必要です。
          InitializeComponent()

          '  InitializeComponent() 呼び出しの後で初期化を追加します。
          CurDir = AppDomain.CurrentDomain.BaseDirectory

          'アドレス帳
          '--------------------------------------------------------
          If File.Exists(CurDir + "\address.csv") Then            'ファイル存在する場合
               '件数を数える
               '------------------------------------------------------
               Dim fin As New StreamReader(CurDir + "\address.csv", System.Text.Encoding.Default)
               ' The first pass only counts lines, so the arrays can be sized before the second
               ' pass. A file of 3 lines gives cnt 3, and ReDim User(2) then gives 3 slots; an
               ' empty file gives ReDim User(-1), a zero-length array.
               Dim line As String = fin.ReadLine
               Dim cnt As Integer = 0
               While Not line Is Nothing
                    cnt = cnt + 1
                    line = fin.ReadLine
               End While
               fin.Close()
               '----------------------------------------------------

               AddrNum = cnt                                         '全件数

               ' The file is opened again because the first reader has already reached the end.
               ' The same Encoding.Default is used for reading and writing, so the file reads back
               ' the way it was saved.
               Dim fin2 As New StreamReader(CurDir + "\address.csv", System.Text.Encoding.Default)
               Dim line2 As String = fin2.ReadLine          '1行読み込み
               ReDim User(AddrNum - 1)         '件数を設定
               ReDim Addr(AddrNum - 1)

               '上段にリスト表示

               AddrListView.View = View.Details
               AddrListView.FullRowSelect = True

               AddrListView.GridLines = True             '罫線

               Dim cno As New ColumnHeader()
               Dim cad As New ColumnHeader()

               cno.Text = "名前"
               cno.Width = 71
               cad.Text = "メールアドレス"
               cad.Width = 166

               Dim column() As ColumnHeader = {cno, cad}

               AddrListView.Columns.AddRange(column)          '列追加

               Dim WriteLine(1) As String          '出力する文字列
               Dim Position As Integer                   '「,」の位置
               Dim Name As String                             '読み込んだ名前
               Dim Adr As String                                   '読み込んだアドレス

               Dim i As Integer = 0

               While Not line2 Is Nothing
                    ' Only the first comma splits the line, so every line must contain one. For
                    ' "Taro,taro@x", Position is 4, giving Name "Taro" and Adr "taro@x". A name
                    ' may not contain a comma, which Button1 checks; anything after the first
                    ' comma, commas included, goes into the address.
                    Position = line2.IndexOf(",")
                    Name = line2.Substring(0, Position)
                    Adr = line2.Substring(Position + 1)

                    WriteLine(0) = Name
                    WriteLine(1) = Adr

                    ' The same WriteLine array is reused for every row; each ListViewItem is built
                    ' from its values at the time of the call.
                    AddrListView.Items.Add(New ListViewItem(WriteLine)) '項目追加

                    User(i) = Name                          '項目追加
                    Addr(i) = Adr

                    i = i + 1

                    line2 = fin2.ReadLine

               End While
               fin2.Close()
          Else
              'CSVファイル無い場合
              '----------------------------------------------------------------------------
              Dim fout As New StreamWriter(CurDir + "\address.csv", False, System.Text.Encoding.Default)

              fout.Close()
          End If

     End Sub

     '----------------------------------------
     '追加ボタン
     '----------------------------------------
     Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
          '１行追加
          ReDim Preserve User(AddrNum)
          ' The arrays grow by one slot before validation. If a check fails, AddrNum is unchanged,
          ' so the spare slot is simply reused by the next successful add.
          ReDim Preserve Addr(AddrNum)

          '入力チェック
          '----------------------------------------------------------
          If UserText.Text = Nothing Then
               Dim msg As String = "名前を入力してください！"
               MessageBox.Show(msg, "注意")
               Return
          End If
          If UserText.Text.Contains(",") Then
               Dim msg As String = "名前に「,」は使えません！"
               MessageBox.Show(msg, "注意")
               Return
          End If
          If AddrText.Text = Nothing Then
               Dim msg As String = "メールアドレスを入力してください！"
               MessageBox.Show(msg, "注意")
               Return
          End If
          ' The pattern needs at least one character before and after some "@", so "a@b" passes
          ' but "@b" and "a@" fail.
          If Regex.IsMatch(AddrText.Text, ".+@.+") = False Then '「@」を含んでいない場合
               Dim msg As String = "メールアドレスが間違っています！"
               MessageBox.Show(msg, "注意")
               Return
          End If

          '上側に追加
          AddrListView.Refresh()
          Dim AddItem As New ListViewItem

          ' Only the displayed row text gets the full-width space appended; User(AddrNum) below
          ' stores the text as typed, and that is what gets saved.
          AddItem.Text = UserText.Text + "　"  '全角空白で避ける
          AddItem.SubItems.Add(AddrText.Text)

          AddrListView.Items.Add(AddItem)    '追加

          '変数にも代入
          User(AddrNum) = UserText.Text
          Addr(AddrNum) = AddrText.Text

          AddrNum = AddrNum + 1

          '入力文字クリア
          Me.UserText.Clear()
          Me.AddrText.Clear()

          ' AddrNum has already been incremented, so AddrNum - 1 is the index of the row just
          ' added.
          AddrListView.EnsureVisible(AddrNum - 1)         '追加された項目を表示
     End Sub

     ''' <summary>
     ''' Moves the selected entry up one place. The selected row is removed and a new item built
     ''' from the arrays is inserted at mySelect - 1, which pushes the old upper neighbour down to
     ''' mySelect. The two array slots are then swapped so they match the rows. For example, with
     ''' mySelect 2, rows 1 and 2 trade places, as do User(1) and User(2).
     ''' </summary>
     Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
          Dim myTmp As New ListViewItem         '移動している名前
          Dim cngItem As New ListViewItem     '移動している名前(１つ上)

          If AddrListView.SelectedItems.Count = 0 Then
               Dim msg As String = "移動したい名前を選択してください"
               MessageBox.Show(msg, "注意")
               Return
          End If
          '上端なら動かない
          If myTmp.Index = 0 Then
               Return
          End If

          Dim SelectList As System.Windows.Forms.ListView.SelectedListViewItemCollection = AddrListView.SelectedItems
          myTmp = SelectList.Item(0)

          Dim mySelect As Integer = myTmp.Index

          If mySelect <> 0 Then           '先頭項目でないなら
               '1.一覧から取消し
               AddrListView.Items.RemoveAt(AddrListView.SelectedItems.Item(0).Index)

               '一つ上に挿入
               cngItem.Text = User(mySelect)
               cngItem.SubItems.Add(Addr(mySelect))
               AddrListView.Items.Insert(mySelect - 1, cngItem)

               Dim temp As String

               '変数入れ替え
               temp = User(mySelect)
               User(mySelect) = User(mySelect - 1)
               User(mySelect - 1) = temp

               temp = Addr(mySelect)
               Addr(mySelect) = Addr(mySelect - 1)
               Addr(mySelect - 1) = temp

               ' After the swap, index mySelect holds the neighbour that moved down, so that entry
               ' is the one copied into the text boxes.
               UserText.Text = User(mySelect)
               AddrText.Text = Addr(mySelect)

               AddrListView.Items.Item(mySelect - 1).Selected = True
               AddrListView.Items.Item(mySelect - 1).Focused = True
               AddrListView.Items.Item(mySelect - 1).EnsureVisible()
               AddrListView.Select()

          Else                                      '先頭項目だったら
               'なにもしない
               AddrListView.Items.Item(mySelect).Selected = True
               AddrListView.Items.Item(mySelect).Focused = True
               AddrListView.Items.Item(mySelect).EnsureVisible()
               AddrListView.Select()
          End If
     End Sub

     ''' <summary>
     ''' Mirror of Button4. The selected row is reinserted at mySelect + 1 and slots mySelect and
     ''' mySelect + 1 are swapped. AddrNum - 1 marks the last row, which stays where it is.
     ''' </summary>
     Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
          Dim myTmp As New ListViewItem         '移動している名前

          If AddrListView.SelectedItems.Count = 0 Then
               Dim msg As String = "移動したい名前を選択してください"
               MessageBox.Show(msg, "注意")
               Return
          End If
          '一番下はうごかない
          If myTmp.Index = 0 Then
               Return
          End If

          Dim ListCnt As Integer = AddrListView.Items.Count
          Dim SelectList As System.Windows.Forms.ListView.SelectedListViewItemCollection = AddrListView.SelectedItems
          myTmp = SelectList.Item(0)

          Dim mySelect As Integer = myTmp.Index
          '最下段でなければ

          If mySelect <> AddrNum - 1 Then           '最下段項目でないなら
               Dim cngItem As New ListViewItem     '移動している名前(1つした)

               '1.一覧から取消し
               AddrListView.Items.RemoveAt(AddrListView.SelectedItems.Item(0).Index)

               '１つ下に挿入
               cngItem.Text = User(mySelect)
               cngItem.SubItems.Add(Addr(mySelect))
               AddrListView.Items.Insert(mySelect + 1, cngItem)

               '変数入れ替え
               Dim temp As String

               '変数入れ替え
               temp = User(mySelect)
               User(mySelect) = User(mySelect + 1)
               User(mySelect + 1) = temp

               temp = Addr(mySelect)
               Addr(mySelect) = Addr(mySelect + 1)
               Addr(mySelect + 1) = temp
               '選択状態にする
               UserText.Text = User(mySelect)
               AddrText.Text = Addr(mySelect)

               AddrListView.Items.Item(mySelect + 1).Selected = True
               AddrListView.Items.Item(mySelect + 1).Focused = True
               AddrListView.Items.Item(mySelect + 1).EnsureVisible()
               AddrListView.Select()

          Else                                      '最下段項目だったら
               'なにもしない
               AddrListView.Items.Item(mySelect).Selected = True
               AddrListView.Items.Item(mySelect).Focused = True
               AddrListView.Items.Item(mySelect).EnsureVisible()
               AddrListView.Select()
          End If
     End Sub

     ''' <summary>
     ''' Saving is the only step that writes the arrays to the file. The file is overwritten with
     ''' one "name,address" line for each of the AddrNum entries.
     ''' </summary>
     Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

          '追加の確定
          '------------------------------------------------------
          Dim fout As New StreamWriter(CurDir + "\address.csv", False, System.Text.Encoding.Default)

          Dim i As Integer
          For i = 0 To AddrNum - 1
               fout.WriteLine(User(i) + "," + Addr(i))
          Next

          fout.Flush()      '書き込みを実施
          fout.Close()

          '---------------------------------------------------
          'コンボボックスリストにも追加
          '-----------------------------------------------------------------
          Dim fin2 As New StreamReader(CurDir + "\address.csv", System.Text.Encoding.Default)
          Dim line As String = fin2.ReadLine          '1行読み込み
          Dim Position As Integer                   '「,」の位置
          Dim Name As String                             '読み込んだ名前
          Dim Adr As String                                   '読み込んだアドレス

          Mailsend.ComboBox1.Items.Clear()                '一度初期化
          ReDim Mailsend.user_data(AddrNum - 1, 1)

          i = 0
          While Not line Is Nothing
               Position = line.IndexOf(",")
               Name = line.Substring(0, Position)
               Adr = line.Substring(Position + 1)

               Mailsend.ComboBox1.Items.Add(Name)

               Mailsend.user_data(i, 0) = Name
               Mailsend.user_data(i, 1) = Adr
               i = i + 1
               line = fin2.ReadLine
          End While

          ' MaxAddr is the last valid index, not the count: 3 lines leave i at 3 and MaxAddr at 2.
          Mailsend.MaxAddr = i - 1
          fin2.Close()

          Me.Close()
     End Sub

     ''' <summary>
     ''' Deletes the selected entry. Every entry except delNum is copied into temporary arrays one
     ''' slot shorter, then User and Addr are shrunk and refilled from them. For AddrNum 4 and
     ''' delNum 1, entries 0, 2 and 3 land at 0, 1 and 2, and AddrNum becomes 3. Nothing is written
     ''' to the file until Button3 runs.
     ''' </summary>
     Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
          '削除ボタン
          '---------------------------------------------------------
          Dim i, k As Integer

          Dim myTmp As New ListViewItem         '選択している名前

          If AddrListView.SelectedItems.Count = 0 Then
               Dim msg As String = "削除したい名前を選択してください"
               MessageBox.Show(msg, "注意")
               Return
          End If

          If myTmp.Index = 0 Then
               Return
          End If

          Dim SelectList As System.Windows.Forms.ListView.SelectedListViewItemCollection = AddrListView.SelectedItems
          myTmp = SelectList.Item(0)
          Dim delNum As Integer = myTmp.Index

          'リストエリアから削除
          AddrListView.Items.RemoveAt(delNum)

          Dim TmpUser(AddrNum - 2) As String            '一時格納領域
          Dim TmpAddr(AddrNum - 2) As String

          k = 0
          For i = 0 To AddrNum - 1
               If i <> delNum Then
                    TmpUser(k) = User(i)
                    TmpAddr(k) = Addr(i)
                    k = k + 1
               End If
          Next

          ReDim Preserve User(AddrNum - 2)            '再定義
          ReDim Preserve Addr(AddrNum - 2)

          For i = 0 To AddrNum - 2
               User(i) = TmpUser(i)
               Addr(i) = TmpAddr(i)
          Next

          AddrNum = AddrNum - 1
     End Sub

     ''' <summary>
     ''' Closes without writing, so changes made since the last Button3 exist only in the arrays and
     ''' the list.
     ''' </summary>
     Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
          Me.Close()
     End Sub

     Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
          UserText.Text = Nothing
          AddrText.Text = Nothing
     End Sub

     ''' <summary>
     ''' When the selection changes, SelectedItems can be empty for a moment between deselecting one
     ''' row and selecting the next, so an empty selection is ignored. Otherwise the row index picks
     ''' the array entry copied into the text boxes.
     ''' </summary>
     Private Sub AddrListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddrListView.SelectedIndexChanged
          Dim myTmp As New ListViewItem         '選択している名前

          If AddrListView.SelectedItems.Count = 0 Then
               Return
          End If

          Dim SelectList As System.Windows.Forms.ListView.SelectedListViewItemCollection = AddrListView.SelectedItems
          myTmp = SelectList.Item(0)

          Dim mySelect As Integer = myTmp.Index

          '入力コピー
          UserText.Text = User(mySelect)
          AddrText.Text = Addr(mySelect)
     End Sub

End Class
