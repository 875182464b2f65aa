Imports System.IO

Public Class StartTests
    Inherits ProgramFolder

    <Fact>
    Public Sub MainWindowListsTheAddressBookAndShowsTheHistoryChoice()
        WriteLines("address.csv", "太郎,taro@ezweb.ne.jp", "花子,hanako@docomo.ne.jp")
        WriteLines("setting.ini", "[Default]", "Log=no")

        ' Reading the default instance creates the main window, which loads the book and the
        ' settings without being shown.
        Dim form = PCmail.My.Forms.Mailsend

        Assert.Equal({"太郎", "花子"}, form.ComboBox1.Items.Cast(Of String)())
        ' Log=no in setting.ini checks RadioButton2, the no-history choice.
        Assert.True(form.RadioButton2.Checked)
    End Sub

    <Fact>
    Public Sub MoreThan100RecipientsStayAfterStartClearAndTheAddressBook()
        ' 101 entries, one more than 100, so index 100 can be chosen only if the arrays hold the
        ' whole book.
        WriteLines("address.csv", Enumerable.Range(1, 101).Select(Function(i) "u" & i & ",u" & i & "@example.com").ToArray())
        Dim form = PCmail.My.Forms.Mailsend
        form.ComboBox1.SelectedIndex = 100
        Assert.Equal("u101@example.com", form.MailAddr.Text)

        ' Both Clear and the book's Button3 reload the recipients, and each reload must keep the
        ' 101st entry.
        form.ClearButton.PerformClick()
        form.ComboBox1.SelectedIndex = 100
        Assert.Equal("u101@example.com", form.MailAddr.Text)

        OpenFromMenu(Of PCmail.Address)(Function(window) window.MenuItem7).Button3.PerformClick()
        form.ComboBox1.SelectedIndex = 100
        Assert.Equal("u101@example.com", form.MailAddr.Text)
    End Sub

    <Fact>
    Public Sub HistoryChoiceIsWrittenAndShownAtTheNextStart()
        PCmail.My.Forms.Mailsend.Show()
        ' Clicking a history choice writes it to setting.ini straight away.
        PCmail.My.Forms.Mailsend.RadioButton2.PerformClick()
        Assert.Contains("Log=no", File.ReadAllLines(Path.Combine(Folder, "setting.ini")))
        ' Clearing the default instance makes the next access build a fresh window that reads the
        ' file again.
        PCmail.My.Forms.Mailsend = Nothing

        Assert.True(PCmail.My.Forms.Mailsend.RadioButton2.Checked)
        PCmail.My.Forms.Mailsend.Show()
        PCmail.My.Forms.Mailsend.RadioButton1.PerformClick()
        Assert.Contains("Log=yes", File.ReadAllLines(Path.Combine(Folder, "setting.ini")))
        PCmail.My.Forms.Mailsend = Nothing

        Assert.True(PCmail.My.Forms.Mailsend.RadioButton1.Checked)
    End Sub
End Class
