Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class SendTests
    Inherits ProgramFolder

    ''' <summary>
    ''' Latin-1 maps bytes 0–255 one to one onto characters, so raw message bytes survive the trip
    ''' through strings, as in LoopbackServer.
    ''' </summary>
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    ''' <summary>
    ''' Code page 932 is Shift_JIS, the charset expected for au and docomo messages.
    ''' </summary>
    Private Shared ReadOnly ShiftJis As Encoding = Encoding.GetEncoding(932)

    ''' <summary>The main window as the program makes it, with the address book's four carriers
    ''' and a mistyped address, and an account whose SMTP server is this machine's loopback.</summary>
    Private Function MainWindow(fromAddr As String, ParamArray more As String()) As PCmail.Mailsend
        WriteLines("address.csv", "pc,pc@example.com", "au,a@ezweb.ne.jp", "docomo,d@docomo.ne.jp", "softbank,s@softbank.ne.jp", "typo,t@@example.com")
        WriteLines("setting.ini", {"[Default]", "FromAddr=" & fromAddr, "SmtpAddr=127.0.0.1", "Log=no"}.Concat(more).ToArray())
        Dim form = PCmail.My.Forms.Mailsend
        form.Show()
        Return form
    End Function

    ''' <summary>Chooses the recipient, fills the message and presses send; gives the text of the
    ''' message box that the send showed, or Nothing.</summary>
    Private Shared Function Send(form As PCmail.Mailsend, recipient As String, subject As String, body As String) As String
        ' Selects the row by its text, which sets the address and carrier as in ComposeTests.
        form.ComboBox1.SelectedItem = recipient
        form.Subject.Text = subject
        form.Body.Text = body
        ' A refused send shows a modal box that would block the test thread, so the click runs
        ' inside Answer.
        Return MessageBoxes.Answer(DialogResult.OK, Sub() form.SendButton.PerformClick())
    End Function

    ''' <summary>The bytes of a header's encoded word, B or Q.</summary>
    Private Shared Function HeaderBytes(message As String, name As String) As Byte()
        ' Matches an encoded word =?charset?B or Q?text?= at the start of the header's line. Group
        ' 1 is the encoding letter and group 2 the encoded text.
        Dim word = Regex.Match(message, "^" & name & ": =\?[^?]+\?([BQ])\?([^?]*)\?=", RegexOptions.Multiline)
        Assert.True(word.Success, name & " is no encoded word")
        ' In Q encoding an underscore stands for a space, so it is turned back before the =XX
        ' escapes are decoded.
        Return If(word.Groups(1).Value = "B", Convert.FromBase64String(word.Groups(2).Value),
                  QuotedPrintable(word.Groups(2).Value.Replace("_", " ")))
    End Function

    ''' <summary>The bytes of the body, after its transfer encoding.</summary>
    Private Shared Function BodyBytes(message As String) As Byte()
        ' The body starts after the first CRLF CRLF, which ends the headers; the +4 skips those
        ' four characters.
        Dim body = message.Substring(message.IndexOf(vbCrLf & vbCrLf) + 4)
        ' The header naming the transfer encoding decides how the body is decoded. Base64 lines
        ' joined by CRLF still decode because Convert.FromBase64String ignores whitespace.
        If message.Contains("Content-Transfer-Encoding: base64") Then Return Convert.FromBase64String(body)
        ' Soft line breaks ("=" followed by CRLF) are removed first, which rejoins the lines the
        ' encoder split.
        If message.Contains("Content-Transfer-Encoding: quoted-printable") Then Return QuotedPrintable(body.Replace("=" & vbCrLf, ""))
        ' Otherwise each Latin-1 character of the body is one byte as sent.
        Return Latin1.GetBytes(body)
    End Function

    Private Shared Function QuotedPrintable(text As String) As Byte()
        ' Each =XX becomes the character with that code, and Latin-1 turns it back into a single
        ' byte; for example "=1B" gives byte 0x1B. Only uppercase hex digits are matched.
        Return Latin1.GetBytes(Regex.Replace(text, "=([0-9A-F]{2})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 16))))
    End Function

    <Fact>
    Public Sub PcMessageIsIso2022JpAndKeepsTheCodeAsText()
        ' LoopbackServer sets ReuseAddress, letting each test bind port 25 again after the
        ' previous one closed.
        Using smtp As New LoopbackServer(25)
            Dim form = MainWindow("me@example.com")
            Assert.Null(Send(form, "pc", "件名&;00", "本文&;00です"))

            ' Message waits up to 10 seconds for the session to end, so the whole session is in
            ' Lines.
            Dim message = smtp.Message()
            ' Code page 50220 is ISO-2022-JP. Decoding with it checks that for pc the &;00 code
            ' stays literal text.
            Dim jis = Encoding.GetEncoding(50220)
            Assert.Contains("RCPT TO:<pc@example.com>", smtp.Lines)
            Assert.Equal("件名&;00", jis.GetString(HeaderBytes(message, "Subject")))
            Assert.Contains("charset=iso-2022-jp", message)
            Assert.Equal("本文&;00です", jis.GetString(BodyBytes(message)))
            ' The status bar shows the recipient's name followed by a completion note.
            Assert.StartsWith("pcへ送信完了（", form.StatusBar1.Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub AuSubjectHoldsShiftJisWithTheAuEmojiBytes()
        Using smtp As New LoopbackServer(25)
            Assert.Null(Send(MainWindow("me@example.com"), "au", "件名&;00", "本文"))

            Dim message = smtp.Message()
            Assert.Matches("(?m)^Subject: =\?Shift_JIS\?B\?", message)
            ' The au subject is the Shift_JIS of the text followed by the two bytes F6 49 in place
            ' of &;00.
            Assert.Equal(ShiftJis.GetBytes("件名").Concat({&HF6, &H49}), HeaderBytes(message, "Subject"))
        End Using
    End Sub

    <Fact>
    Public Sub DocomoMessageIsShiftJisWithTheCodeReplaced()
        Using smtp As New LoopbackServer(25)
            Assert.Null(Send(MainWindow("me@example.com"), "docomo", "件名", "本文&;00"))

            Dim message = smtp.Message()
            ' A docomo subject without a code is plain Shift_JIS.
            Assert.Equal(ShiftJis.GetBytes("件名"), HeaderBytes(message, "Subject"))
            Dim body = BodyBytes(message)
            ' 本文 is two characters of two bytes each in Shift_JIS, hence the first 4 bytes. Only
            ' the absence of the literal code is asserted for what follows.
            Assert.Equal(ShiftJis.GetBytes("本文"), body.Take(4))
            Assert.DoesNotContain("&;00", Latin1.GetString(body))
        End Using
    End Sub

    <Fact>
    Public Sub SoftbankMessageIsUtf8WithPrivateUseEmoji()
        Using smtp As New LoopbackServer(25)
            Assert.Null(Send(MainWindow("me@example.com"), "softbank", "件名！", "本文&;00です！"))

            Dim message = smtp.Message()
            ' The full-width ！ in both subject and body becomes U+E337, and &;00 in the body
            ' becomes U+E056.
            Assert.Equal("件名" & ChrW(&HE337), Encoding.UTF8.GetString(HeaderBytes(message, "Subject")))
            Assert.Equal("本文" & ChrW(&HE056) & "です" & ChrW(&HE337), Encoding.UTF8.GetString(BodyBytes(message)))
        End Using
    End Sub

    <Fact>
    Public Sub EmojiCodesThirtyAndThirtyTwoGiveTheirOwnCharacters()
        Using smtp As New LoopbackServer(25)
            Assert.Null(Send(MainWindow("me@example.com"), "softbank", "件名", "&;30-&;32"))
            ' &;30 gives U+E043 and &;32 gives U+E044, and the hyphen between them is kept as it
            ' is.
            Assert.Equal(ChrW(&HE043) & "-" & ChrW(&HE044), Encoding.UTF8.GetString(BodyBytes(smtp.Message())))
        End Using
    End Sub

    <Fact>
    Public Sub SendIsRefusedWithoutAccountRecipientOrBody()
        Using smtp As New LoopbackServer(25)
            Dim form = MainWindow("")
            ' An empty FromAddr is refused as an account that has not been entered.
            Assert.Equal("「設定」から「アカウント」を入力してください！", Send(form, "pc", "件名", "本文"))
            ' After each refusal the send button is enabled again.
            Assert.True(form.SendButton.Enabled)
            ' Clearing the default instance makes the next MainWindow call build a new form that
            ' reads the new setting.ini.
            PCmail.My.Forms.Mailsend = Nothing

            form = MainWindow("me@@example.com")
            Assert.Equal("自分のメールアドレスが間違っています！", Send(form, "pc", "件名", "本文"))
            Assert.True(form.SendButton.Enabled)
            PCmail.My.Forms.Mailsend = Nothing

            form = MainWindow("me@example.com")
            form.Body.Text = "本文"
            ' The body is filled but no recipient is chosen.
            Assert.Equal("適切な「宛先名」を選択してください！", MessageBoxes.Answer(DialogResult.OK, Sub() form.SendButton.PerformClick()))
            Assert.Equal("このメールアドレスは間違っているため使えません。", Send(form, "typo", "件名", "本文"))
            Assert.Equal("本文が空欄です！", Send(form, "pc", "件名", ""))
            Assert.True(form.SendButton.Enabled)
            ' No refused send may reach the SMTP server, so it has received no line at all.
            Assert.Empty(smtp.Lines)
        End Using
    End Sub

    <Fact>
    Public Sub PopBeforeSmtpLogsInFirstAndARefusedOrBrokenLoginSendsNothing()
        ' PopPw is Base64 of UTF-8, the form the account window writes.
        Dim pop = {"[POP]", "PopBeforeSmtp=yes", "PopAddr=127.0.0.1", "PopUsr=user", "PopPw=" & Convert.ToBase64String(Encoding.UTF8.GetBytes("secret"))}
        Using popServer As New LoopbackServer(110), smtp As New LoopbackServer(25)
            Assert.Null(Send(MainWindow("me@example.com", pop), "pc", "件名", "本文"))
            ' The POP session is exactly these four commands, and the SMTP session still carries
            ' the message.
            Assert.Equal({"USER user", "PASS secret", "STAT", "QUIT"}, popServer.Lines)
            Assert.Contains("DATA", smtp.Lines)
        End Using
        PCmail.My.Forms.Mailsend = Nothing

        For Each refused In {"USER", "PASS"}
            ' Refuse makes the server answer -ERR to that command, so a wrong user and a wrong
            ' password are both covered.
            Using popServer As New LoopbackServer(110) With {.Refuse = refused}, smtp As New LoopbackServer(25)
                Dim form = MainWindow("me@example.com", pop)
                ' Both refusals give the same message about the POP account or password.
                Assert.Equal("送信できませんでした。POPサーバのアカウントかパスワードが間違っています。", Send(form, "pc", "件名", "本文"))
                Assert.True(form.SendButton.Enabled)
                Assert.Empty(smtp.Lines)
            End Using
            PCmail.My.Forms.Mailsend = Nothing
        Next

        ' HangUp sends a partial greeting with no line end, then closes the connection.
        Using popServer As New LoopbackServer(110) With {.HangUp = True}, smtp As New LoopbackServer(25)
            Dim form = MainWindow("me@example.com", pop)
            Dim text As String = Nothing
            ' The send runs on another thread joined with a 10 second limit, so a send that never
            ' ends fails the test instead of hanging it.
            Dim sending As New Thread(Sub() text = Send(form, "pc", "件名", "本文")) With {.IsBackground = True}
            sending.Start()
            Assert.True(sending.Join(10000), "the send did not end")
            ' A broken connection is reported with the same POP login message.
            Assert.Equal("送信できませんでした。POPサーバのアカウントかパスワードが間違っています。", text)
            Assert.True(form.SendButton.Enabled)
            Assert.Empty(smtp.Lines)
        End Using
    End Sub

    <Fact>
    Public Sub SmtpAuthenticationSendsTheAccountsUserAndPassword()
        Using smtp As New LoopbackServer(25)
            Assert.Null(Send(MainWindow("me@example.com", "[SMTP]", "SmtpAuth=yes", "SmtpUsr=user",
                                        "SmtpPw=" & Convert.ToBase64String(Encoding.UTF8.GetBytes("secret"))), "pc", "件名", "本文"))
            smtp.Message()
            ' AUTH PLAIN carries Base64 of NUL, user, NUL, password, which leaves the
            ' authorization identity empty.
            Assert.Contains("AUTH PLAIN " & Convert.ToBase64String(Encoding.UTF8.GetBytes(vbNullChar & "user" & vbNullChar & "secret")), smtp.Lines)
        End Using
    End Sub

    <Fact>
    Public Sub HistoryKeepsTheNewest200SendsOnlyWhenChosen()
        Dim form = MainWindow("me@example.com")
        Dim log = Path.Combine(Folder, "sendlog.txt")
        Using smtp As New LoopbackServer(25)
            Assert.Null(Send(form, "pc", "件名", "本文"))
            ' With Log=no the first send writes no history.
            Assert.False(File.Exists(log))
        End Using

        ' 200 placeholder lines, the most the history keeps.
        WriteLines("sendlog.txt", Enumerable.Range(1, 200).Select(Function(i) "old" & i).ToArray())
        ' RadioButton1 turns history on for the sends that follow.
        form.RadioButton1.Checked = True
        Using smtp As New LoopbackServer(25)
            Assert.Null(Send(form, "pc", "件名2", "本文2"))
        End Using

        Dim lines = File.ReadAllLines(log, Encoding.Default)
        Assert.Equal(200, lines.Length)
        ' The file still has 200 lines: the oldest line, old1, is dropped and the new record is
        ' appended last.
        Assert.Equal("old2", lines(0))
        Dim fields = lines(199).Split(","c)
        ' The time field holds the date, the day name in parentheses, then the time.
        Assert.Matches("^\d{4}/\d\d/\d\d \(.+\) \d\d:\d\d:\d\d$", fields(0))
        ' Name, subject and body are Base64 of UTF-8, as LogTests' Record builds them.
        Assert.Equal({"pc", "件名2", "本文2"}, fields.Skip(1).Select(Function(f) Encoding.UTF8.GetString(Convert.FromBase64String(f))))
    End Sub
End Class
