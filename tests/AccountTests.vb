Imports System.IO
Imports System.Text

Public Class AccountTests
    Inherits ProgramFolder

    ''' <summary>
    ''' Base64 of the UTF-8 bytes, which is how setting.ini is expected to hold passwords. The
    ''' non-ASCII ぽっぷ checks that the account window decodes UTF-8 and not only ASCII.
    ''' </summary>
    Private Shared Function Base64(text As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(text))
    End Function

    ''' <summary>
    ''' setting.ini with both the POP and SMTP sections switched on, so every box starts filled. The
    ''' first test expects OK to rewrite these same 13 lines in this order.
    ''' </summary>
    Private ReadOnly Settings As String() = {
        "[Default]", "FromAddr=me@example.com", "SmtpAddr=smtp.example.com", "Log=yes",
        "[POP]", "PopBeforeSmtp=yes", "PopAddr=pop.example.com", "PopUsr=popuser", "PopPw=" & Base64("ぽっぷ"),
        "[SMTP]", "SmtpAuth=yes", "SmtpUsr=smtpuser", "SmtpPw=" & Base64("secret")}

    ''' <summary>設定 > アカウント on the main window, as the program opens it.</summary>
    Private Function OpenAccount() As PCmail.Account
        ' The file is written before the menu click because the test reads the boxes straight
        ' after the window opens.
        WriteLines("setting.ini", Settings)
        Return OpenFromMenu(Of PCmail.Account)(Function(window) window.MenuItem6)
    End Function

    Private Function SettingLines() As String()
        ' Every line is ASCII, since Base64 keeps the non-ASCII passwords out, so this
        ' default-encoding read matches what WriteLines wrote.
        Return File.ReadAllLines(Path.Combine(Folder, "setting.ini"))
    End Function

    <Fact>
    Public Sub AccountShowsTheSettingsAndOkWritesThemAndHandsThemToTheMainWindow()
        Dim account = OpenAccount()
        Assert.Equal({"me@example.com", "smtp.example.com", "pop.example.com", "popuser", "ぽっぷ", "smtpuser", "secret"},
                     {account.FromAddrBox.Text, account.SmtpSrvBox.Text, account.PopSrvBox.Text, account.PopUsrBox.Text,
                      account.PopPwBox.Text, account.SmtpUsrBox.Text, account.SmtpPwBox.Text})
        ' Unchecking CheckBox2 below is what turns SmtpAuth to no and empties SmtpUsr and SmtpPw
        ' on OK.
        Assert.True(account.CheckBox1.Checked AndAlso account.CheckBox2.Checked)

        account.FromAddrBox.Text = "new@example.com"
        account.SmtpSrvBox.Text = "127.0.0.1"
        account.PopPwBox.Text = "新しい"
        account.CheckBox2.Checked = False
        ' Button2 is OK.
        account.Button2.PerformClick()

        ' PopPw is stored as Base64 of the UTF-8 text. The SMTP fields are written empty because
        ' unchecking CheckBox2 emptied them.
        Assert.Equal({"[Default]", "FromAddr=new@example.com", "SmtpAddr=127.0.0.1", "Log=yes",
                      "[POP]", "PopBeforeSmtp=yes", "PopAddr=pop.example.com", "PopUsr=popuser", "PopPw=" & Base64("新しい"),
                      "[SMTP]", "SmtpAuth=no", "SmtpUsr=", "SmtpPw="}, SettingLines())
        ' OK is expected to copy the settings into the program's default Mailsend instance. The
        ' switches arrive there as "yes"/"no" strings and the POP password decoded to plain text.
        Dim main = PCmail.My.Forms.Mailsend
        Assert.Equal({"new@example.com", "127.0.0.1", "yes", "pop.example.com", "popuser", "新しい", "no", "", ""},
                     {main.FromAddr, main.SmtpSrv, main.PopBeforeSmtp, main.PopSrv, main.PopUsr, main.PopPw, main.SmtpAuth, main.SmtpUsr, main.SmtpPw})
        ' OK also closes and disposes the account window.
        Assert.True(account.IsDisposed)
    End Sub

    <Fact>
    Public Sub CheckBoxesUnlockOrLockAndEmptyTheirFields()
        Dim account = OpenAccount()
        account.CheckBox1.Checked = False
        account.CheckBox2.Checked = False
        ' Unchecking must both lock the five boxes and clear their text, so the values loaded from
        ' setting.ini are gone.
        For Each box In {account.PopSrvBox, account.PopUsrBox, account.PopPwBox, account.SmtpUsrBox, account.SmtpPwBox}
            Assert.True(box.ReadOnly)
            Assert.Equal("", box.Text)
        Next

        account.CheckBox1.Checked = True
        account.CheckBox2.Checked = True
        ' Rechecking unlocks the boxes; their text is not asserted here.
        For Each box In {account.PopSrvBox, account.PopUsrBox, account.PopPwBox, account.SmtpUsrBox, account.SmtpPwBox}
            Assert.False(box.ReadOnly)
        Next
    End Sub

    <Fact>
    Public Sub OkRefusesABadAddressOrNoSmtpServerAndCancelWritesNothing()
        Dim account = OpenAccount()
        account.FromAddrBox.Text = "nobody"
        ' Answer clicks OK on the box that the button raised and returns its text. "nobody" has no
        ' @ and is refused.
        Assert.Equal("自分のメールアドレスが間違っています！", MessageBoxes.Answer(DialogResult.OK, Sub() account.Button2.PerformClick()))
        account.FromAddrBox.Text = "new@example.com"
        ' With a valid address restored, an empty SMTP server is refused next.
        account.SmtpSrvBox.Text = ""
        Assert.Equal("SMTPサーバのアドレスを入力してください！", MessageBoxes.Answer(DialogResult.OK, Sub() account.Button2.PerformClick()))
        ' Neither refused OK may change setting.ini.
        Assert.Equal(Settings, SettingLines())

        ' Button1 cancels: it disposes the window but leaves both the file and the main window's
        ' FromAddr as they were loaded.
        account.Button1.PerformClick()
        Assert.True(account.IsDisposed)
        Assert.Equal(Settings, SettingLines())
        Assert.Equal("me@example.com", PCmail.My.Forms.Mailsend.FromAddr)
    End Sub
End Class
