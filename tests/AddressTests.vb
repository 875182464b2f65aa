Imports System.IO

Public Class AddressTests
    Inherits ProgramFolder

    ''' <summary>設定 > アドレス帳 on the main window, as the program opens it.</summary>
    Private Function OpenAddress() As PCmail.Address
        ' Three entries with full-width names, written before the click so the book has a file to
        ' load when it opens.
        WriteLines("address.csv", "太郎,taro@example.com", "花子,hanako@example.com", "次郎,jiro@example.com")
        Return OpenFromMenu(Of PCmail.Address)(Function(window) window.MenuItem7)
    End Function

    Private Shared Function Rows(book As PCmail.Address) As String()
        ' Name cells may carry trailing full-width spaces (U+3000). TrimEnd strips them before the
        ' second column is joined on, so rows compare with the file's lines.
        Return book.AddrListView.Items.Cast(Of ListViewItem)().Select(Function(row) row.Text.TrimEnd("　"c) & "," & row.SubItems(1).Text).ToArray()
    End Function

    Private Shared Function Entries(book As PCmail.Address) As String()
        ' Rebuilds "name,address" lines from the form's parallel User and Addr arrays, counted by
        ' AddrNum. Comparing them with Rows checks that the list and the arrays move in step.
        Return Enumerable.Range(0, book.AddrNum).Select(Function(i) book.User(i) & "," & book.Addr(i)).ToArray()
    End Function

    Private Shared Function Click(button As Button) As String
        ' Returns Nothing when the click shows no box, which is how a successful add or delete is
        ' recognised.
        Return MessageBoxes.Answer(DialogResult.OK, Sub() button.PerformClick())
    End Function

    <Fact>
    Public Sub AddChecksNameAndAddressAndClearEmptiesTheFields()
        Dim book = OpenAddress()
        Assert.Equal({"太郎,taro@example.com", "花子,hanako@example.com", "次郎,jiro@example.com"}, Rows(book))

        book.AddrText.Text = "new@example.com"
        ' Button1 adds an entry; an empty name is refused even though an address is filled.
        Assert.Equal("名前を入力してください！", Click(book.Button1))
        book.UserText.Text = "四郎"
        book.AddrText.Text = ""
        Assert.Equal("メールアドレスを入力してください！", Click(book.Button1))
        book.AddrText.Text = "new.example.com"
        Assert.Equal("メールアドレスが間違っています！", Click(book.Button1))
        ' None of the three refusals may add a row; "new.example.com" fails only because it has no
        ' @.
        Assert.Equal(3, book.AddrListView.Items.Count)

        book.AddrText.Text = "new@example.com"
        Assert.Null(Click(book.Button1))
        ' A new entry is appended at the end of the list.
        Assert.Equal("四郎,new@example.com", Rows(book).Last())
        Assert.Equal(Rows(book), Entries(book))

        book.UserText.Text = "名前"
        book.AddrText.Text = "a@b"
        ' Button7 clears both input fields without showing a box.
        book.Button7.PerformClick()
        Assert.Equal({"", ""}, {book.UserText.Text, book.AddrText.Text})
    End Sub

    <Fact>
    Public Sub ChosenEntryMovesWithinTheListAndIsDeleted()
        Dim book = OpenAddress()
        ' Selecting a row copies its name and address into the input fields.
        book.AddrListView.Items(1).Selected = True
        Assert.Equal({"花子", "hanako@example.com"}, {book.UserText.Text, book.AddrText.Text})

        ' Button4 moves the chosen entry up one place: 花子 goes from row 1 to row 0, and a second
        ' press leaves her at row 0.
        book.Button4.PerformClick()
        Assert.Equal({"花子,hanako@example.com", "太郎,taro@example.com", "次郎,jiro@example.com"}, Rows(book))
        Assert.Equal(Rows(book), Entries(book))
        book.Button4.PerformClick()
        Assert.Equal("花子,hanako@example.com", Rows(book)(0))

        book.AddrListView.Items(2).Selected = True
        ' Button5 moves the entry down. 次郎, already last, stays at row 2; 花子 at row 0 drops to row
        ' 1, giving back the original order.
        book.Button5.PerformClick()
        Assert.Equal("次郎,jiro@example.com", Rows(book)(2))
        book.AddrListView.Items(0).Selected = True
        book.Button5.PerformClick()
        Assert.Equal({"太郎,taro@example.com", "花子,hanako@example.com", "次郎,jiro@example.com"}, Rows(book))
        Assert.Equal(Rows(book), Entries(book))

        book.AddrListView.Items(1).Selected = True
        ' Button2 deletes the chosen entry without asking.
        Assert.Null(Click(book.Button2))
        Assert.Equal({"太郎,taro@example.com", "次郎,jiro@example.com"}, Rows(book))
        Assert.Equal(Rows(book), Entries(book))
        ' After a delete nothing is selected, so a second press only shows the "choose a name"
        ' prompt.
        Assert.Equal("削除したい名前を選択してください", Click(book.Button2))
    End Sub

    <Fact>
    Public Sub ConfirmWritesTheBookAndRefillsTheMainWindowAndCancelWritesNothing()
        Dim book = OpenAddress()
        book.AddrListView.Items(0).Selected = True
        book.Button5.PerformClick()
        ' Button6 cancels: the file still starts with 太郎, although the list had moved 花子 above
        ' him.
        book.Button6.PerformClick()
        Assert.Equal("太郎,taro@example.com", File.ReadAllLines(Path.Combine(Folder, "address.csv"))(0))

        ' The reopened book reads the unchanged file again, so 太郎 starts at row 0.
        book = OpenFromMenu(Of PCmail.Address)(Function(window) window.MenuItem7)
        book.UserText.Text = "四郎"
        book.AddrText.Text = "shiro@example.com"
        book.Button1.PerformClick()
        book.AddrListView.Items(0).Selected = True
        book.Button5.PerformClick()
        ' Button3 confirms: it writes the list in its shown order, refills the main window and
        ' closes the book.
        book.Button3.PerformClick()

        Dim expected = {"花子,hanako@example.com", "太郎,taro@example.com", "次郎,jiro@example.com", "四郎,shiro@example.com"}
        Assert.Equal(expected, File.ReadAllLines(Path.Combine(Folder, "address.csv")))
        Dim main = PCmail.My.Forms.Mailsend
        ' The recipient combo is refilled with the names in file order.
        Assert.Equal(expected.Select(Function(line) line.Split(","c)(0)), main.ComboBox1.Items.Cast(Of String)())
        ' MaxAddr is the last index and not the count: four entries give 3.
        Assert.Equal(3, main.MaxAddr)
        ' user_data is indexed by entry, then 0 for the name and 1 for the address.
        Assert.Equal({"四郎", "shiro@example.com"}, {main.user_data(3, 0), main.user_data(3, 1)})
        Assert.True(book.IsDisposed)
    End Sub
End Class
