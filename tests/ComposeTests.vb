''' <summary>
''' Exercises the main window's compose controls. Choosing a recipient in the combo fills MailAddr
''' and ToAddr and sets Terminal from the address's domain. The book's rows are ordered so that
''' indexes 0 to 4 equal the expected Terminal values, and a row without @ is refused with a message
''' and leaves both empty. The emoji menu items insert a code such as &amp;;00 at the caret of Body
''' or Subject, whichever was entered last, and change nothing when neither has been entered. Clear
''' empties the address, subject, body and status, then reloads the combo from address.csv as it now
''' stands; Exit disposes the window.
''' </summary>
Public Class ComposeTests
    Inherits ProgramFolder

    Private Function MainWindow() As PCmail.Mailsend
        WriteLines("address.csv", "pc,pc@example.com", "au,a@ezweb.ne.jp", "docomo,d@docomo.ne.jp",
                   "softbank,s@softbank.ne.jp", "vodafone,v@t.vodafone.ne.jp", "wrong,wrong.example.com")
        Dim form = PCmail.My.Forms.Mailsend
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub RecipientShowsTheAddressAndSetsTheCarrierFromTheDomain()
        Dim form = MainWindow()
        For Each carrier In {0, 1, 2, 3, 4}
            form.ComboBox1.SelectedIndex = carrier
            Assert.Equal(form.user_data(carrier, 1), form.MailAddr.Text)
            Assert.Equal(form.MailAddr.Text, form.ToAddr)
            Assert.Equal(carrier, form.Terminal)
        Next

        Assert.Equal("このメールアドレスは間違っているため使えません。",
                     MessageBoxes.Answer(DialogResult.OK, Sub() form.ComboBox1.SelectedIndex = 5))
        Assert.Equal("", form.MailAddr.Text)
        Assert.Null(form.ToAddr)
    End Sub

    <Fact>
    Public Sub EmojiCodeGoesToTheCaretOfTheFieldEnteredLast()
        Dim form = MainWindow()
        form.Body.Text = "前後"
        form.MenuItem9.PerformClick()
        Assert.Equal("前後", form.Body.Text)

        form.Body.Select()
        form.Body.SelectionStart = 1
        form.MenuItem9.PerformClick()
        Assert.Equal("前&;00後", form.Body.Text)
        Assert.Equal({5, 0}, {form.Body.SelectionStart, form.Body.SelectionLength})

        form.Subject.Text = "件名"
        form.Subject.Select()
        form.Subject.SelectionStart = 2
        form.MenuItem56.PerformClick()
        Assert.Equal("件名&;39", form.Subject.Text)
        Assert.Equal("前&;00後", form.Body.Text)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheMessageAndReloadsTheRecipients()
        Dim form = MainWindow()
        form.ComboBox1.SelectedIndex = 0
        form.Subject.Text = "件名"
        form.Body.Text = "本文"
        form.StatusBar1.Panels(0).Text = "状態"
        WriteLines("address.csv", "新,new@example.com")

        form.ClearButton.PerformClick()
        Assert.Equal({"", "", "", ""}, {form.MailAddr.Text, form.Subject.Text, form.Body.Text, form.StatusBar1.Panels(0).Text})
        Assert.Equal({"新"}, form.ComboBox1.Items.Cast(Of String)())
        Assert.Equal(0, form.MaxAddr)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        Dim form = MainWindow()
        form.MenuItem19.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
