Imports System.Net
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO

''' <summary>
''' Runs a mail-composition window that loads an address book and account settings from files beside
''' the executable, then sends one message per click through SmtpClient. The constructor fills
''' user_data and ComboBox1 from address.csv and reads setting.ini. Picking a name sets ToAddr,
''' ToUser and Terminal, which SendButton_Click needs before it will send. On send, the subject and
''' body are re-encoded according to Terminal, and the four-character placeholders inserted by the
''' emoji menu items are swapped by ByteConvert_sjis or ByteConvert_utf8 using EmojiData tables
''' loaded just beforehand. An optional POP login over a raw socket precedes the SMTP send, and a
''' successful send can be appended to sendlog.txt, which is then trimmed to its newest 200 lines.
''' </summary>
Public Class Mailsend

    '汎用変数
    Public user_data(,) As String
    ''' <summary>
    ''' Class of the selected address, set by ComboBox1_SelectedIndexChanged from four domain
    ''' patterns as 1 to 4, or 0 for any other valid address; SendButton_Click branches on it to
    ''' pick the encoding and the emoji conversion.
    ''' </summary>
    Public Terminal As Integer
    ''' <summary>
    ''' Index of the last filled row of user_data, or -1 when address.csv is empty; lookups run 0 To
    ''' MaxAddr.
    ''' </summary>
    Public MaxAddr As Integer
    ''' <summary>
    ''' The settings here are read from setting.ini in the constructor, and the PopBeforeSmtp,
    ''' SmtpAuth and Log flags are compared against the literal strings "yes" and "no". ToAddr and
    ''' ToUser stay null until a listed name is picked, and SendButton_Click treats a null ToAddr as
    ''' no recipient.
    ''' </summary>
    Public FromAddr, ToAddr, ToUser, SmtpSrv, PopBeforeSmtp, PopSrv, PopUsr, PopPw, SmtpAuth, SmtpUsr, SmtpPw, Log As String
    ''' <summary>
    ''' 0 until Subject or Body has been entered, then 1 or 2; EmojiInput does nothing while it is
    ''' 0.
    ''' </summary>
    Public SelectedTextbox As Integer = 0
    ''' <summary>
    ''' Base directory from BaseDirectory, which ends in a separator; that is why some paths append
    ''' a file name directly, while those adding "\" get a doubled separator that Windows path
    ''' parsing treats as one.
    ''' </summary>
    Public CurDir As String

    ''' <summary>
    ''' Creates empty setting.ini and address.csv when missing so the reads below find a file, then
    ''' loads the address book and every setting. CurDir must be set before RadioButton1 is checked
    ''' below, because that raises RadioButton1_CheckedChanged, which writes setting.ini.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '必要な変数のセットアップ
        Dim user, mail As String
        Dim ar As StreamReader
        Dim s As StreamWriter
        Dim byt() As Byte
        Dim sb As New StringBuilder
        Dim i As Integer

        '現在のディレクトリパス取得(X:\aaa\bbb\)
        CurDir = System.AppDomain.CurrentDomain.BaseDirectory

        '設定ファイルの存在確認と作成
        If System.IO.File.Exists(CurDir & "\setting.ini") = False Then
            ' Opening with append False and closing at once just creates the empty file, so it is
            ' not left open for the reads that follow.
            s = New StreamWriter(CurDir & "\setting.ini", False, System.Text.Encoding.Default)
            s.Close()
        End If

        'アドレス帳の存在確認と作成
        If System.IO.File.Exists(CurDir & "\address.csv") = False Then
            s = New StreamWriter(CurDir & "\address.csv", False, System.Text.Encoding.Default)
            s.Close()
        End If

        '宛先一覧を作成
        ar = New StreamReader(CurDir & "\address.csv", System.Text.Encoding.Default)
        ' Rows are sized from a separate full read, one row per line; an empty file gives an upper
        ' bound of -1, that is, no rows.
        ReDim user_data(File.ReadAllLines(CurDir & "\address.csv").Length - 1, 1)
        i = 0
        Do While ar.Peek <> -1
            ' Split breaks at every comma, so each line needs at least one comma because Outs(1)
            ' is read unconditionally, and a mail field containing a comma is cut there;
            ' ClearButton_Click splits only at the first comma.
            Dim Outs() As String = Split(ar.ReadLine(), ",")
            user = Outs(0)
            mail = Outs(1)
            ComboBox1.Items.Add(user)
            user_data(i, 0) = user
            user_data(i, 1) = mail
            i = i + 1
        Loop
        ' For example, three lines fill rows 0 to 2 and leave MaxAddr at 2; an empty file leaves
        ' it at -1.
        MaxAddr = i - 1
        ar.Close()

        '設定情報読み込み
        sb.Capacity = 256

        '初期発信元アドレス読み込み
        Account.GetPrivateProfileString("Default", "FromAddr", "", sb, sb.Capacity, CurDir & "setting.ini")
        ' The same StringBuilder, with its 256 capacity passed as the size, is reused as the
        ' output buffer for every key read below, and each ToString is taken straight after its
        ' own read.
        FromAddr = sb.ToString

        'SMTPサーバ読み込み
        Account.GetPrivateProfileString("Default", "SmtpAddr", "", sb, sb.Capacity, CurDir & "setting.ini")
        SmtpSrv = sb.ToString

        '送信履歴書き込み
        Account.GetPrivateProfileString("Default", "Log", "", sb, sb.Capacity, CurDir & "setting.ini")
        Log = sb.ToString

        'SMTP対策認証
        Account.GetPrivateProfileString("POP", "PopBeforeSmtp", "", sb, sb.Capacity, CurDir & "setting.ini")
        PopBeforeSmtp = sb.ToString

        'POPサーバ読み込み
        Account.GetPrivateProfileString("POP", "PopAddr", "", sb, sb.Capacity, CurDir & "setting.ini")
        PopSrv = sb.ToString

        'POPアカウント読み込み
        Account.GetPrivateProfileString("POP", "PopUsr", "", sb, sb.Capacity, CurDir & "setting.ini")
        PopUsr = sb.ToString

        'POPパスワード読み込み
        Account.GetPrivateProfileString("POP", "PopPw", "", sb, sb.Capacity, CurDir & "setting.ini")
        ' Passwords are stored as base64 of their UTF-8 bytes and decoded here; text that is not
        ' valid base64 makes FromBase64String throw a FormatException out of the constructor.
        byt = System.Convert.FromBase64String(sb.ToString)
        PopPw = System.Text.Encoding.UTF8.GetString(byt)

        'SMTP認証
        Account.GetPrivateProfileString("SMTP", "SmtpAuth", "", sb, sb.Capacity, CurDir & "setting.ini")
        SmtpAuth = sb.ToString

        '送信アカウント情報読み込み
        Account.GetPrivateProfileString("SMTP", "SmtpUsr", "", sb, sb.Capacity, CurDir & "setting.ini")
        SmtpUsr = sb.ToString

        '送信パスワード読み込み
        Account.GetPrivateProfileString("SMTP", "SmtpPw", "", sb, sb.Capacity, CurDir & "setting.ini")
        byt = System.Convert.FromBase64String(sb.ToString)
        SmtpPw = System.Text.Encoding.UTF8.GetString(byt)

        '送信履歴設定に応じてラジオボタンをチェック
        If Log = "yes" Then
            ' Checking it here raises RadioButton1_CheckedChanged, which writes the same "yes"
            ' back to setting.ini. A Log value other than "yes" or "no" leaves both buttons as the
            ' designer set them.
            RadioButton1.Checked = True
        ElseIf Log = "no" Then
            RadioButton2.Checked = True
        End If

        'フォーカス
        Subject.Select()
    End Sub

    '送信クリック
    Private Sub SendButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendButton.Click

        ' Validates sender, recipient and body, converts subject and body for the current
        ' Terminal, optionally logs in to POP, sends, and optionally records the message.
        ' SendButton stays disabled for the whole attempt, so every early exit re-enables it.
        Dim msg As New System.Net.Mail.MailMessage()  'MailMessage インスタンス
        Dim msg_sjis As System.Text.Encoding
        Dim msg_jis As System.Text.Encoding
        Dim sdt As DateTime
        Dim SendTime As String

        '変数設定
        msg_sjis = System.Text.Encoding.GetEncoding("shift-jis")
        ' Code page 50220 produces the bytes that are labelled ISO-2022-JP in the subject header
        ' built further down.
        msg_jis = System.Text.Encoding.GetEncoding(50220)
        sdt = DateTime.Now
        ' Gives year/month/day, an abbreviated day name in the current culture and 24-hour time;
        ' the string is shown in the status bar and becomes the first field of the log line.
        SendTime = sdt.ToString("yyyy/MM/dd (ddd) HH:mm:ss")

        'ログ記録
        SendButton.Enabled = False
        StatusBar1.Panels(0).Text = "送信処理中です。しばらくお待ち下さい。"

        '発信元チェック
        If FromAddr = vbNullString Then
            MessageBox.Show("「設定」から「アカウント」を入力してください！", "注意")
            SendButton.Enabled = True
            StatusBar1.Panels(0).Text = ""
            Exit Sub
        Else
            Try
                ' Only FormatException from a malformed address is caught here, and it ends the
                ' click with the button re-enabled.
                msg.From = New System.Net.Mail.MailAddress(FromAddr)
            Catch ex As FormatException
                MessageBox.Show("自分のメールアドレスが間違っています！", "注意")
                SendButton.Enabled = True
                StatusBar1.Panels(0).Text = ""
                Exit Sub
            End Try
        End If

        '送信先チェック
        If ToAddr = vbNullString Then
            MessageBox.Show("適切な「宛先名」を選択してください！", "注意")
            SendButton.Enabled = True
            StatusBar1.Panels(0).Text = ""
            Exit Sub
        Else
            Try
                msg.To.Add(New System.Net.Mail.MailAddress(ToAddr))
            Catch ex As FormatException
                MessageBox.Show("このメールアドレスは間違っているため使えません。", "注意")
                SendButton.Enabled = True
                StatusBar1.Panels(0).Text = ""
                Exit Sub
            End Try
        End If

        '本文チェック
        If Body.Text = vbNullString Then
            ' Because an empty body exits here, every later branch works with non-empty Body text.
            MessageBox.Show("本文が空欄です！", "注意")
            SendButton.Enabled = True
            StatusBar1.Panels(0).Text = ""
            Exit Sub
        End If

        '絵文字コードの読み込み
        EmojiData.EmojiLoad()

        '件名・本文の変換
        If Terminal = 1 Or Terminal = 2 Then

            'au・docomo
            Dim SubjectByte As Byte()
            Dim BodyByte As Byte()
            Dim SubjectByteSjis As Byte()
            Dim BodyByteSjis As Byte()

            '件名
            If Subject.Text = vbNullString Then
                'pass
            Else
                ' The subject is non-empty here, which ByteConvert_sjis needs, because it assigns
                ' its output only while scanning bytes. EmojiLoad has just filled the EmojiData
                ' tables that both converters read, so that call must stay ahead of this block.
                SubjectByte = msg_sjis.GetBytes(Subject.Text)
                '絵文字の置き換え(au・docomo)
                ByteConvert_sjis(SubjectByteSjis, SubjectByte)
                If Terminal = 1 Then
                    Dim HeaderFormat As String = "=?{0}?B?{1}?="
                    ' For Terminal 1 the converted bytes are wrapped by hand as an RFC 2047
                    ' B-encoded word with Shift_JIS as the charset; None keeps the base64 on one
                    ' line.
                    Dim SubjectHeaderEncoded As String = String.Format(HeaderFormat, "Shift_JIS", Convert.ToBase64String(SubjectByteSjis, Base64FormattingOptions.None))
                    msg.Subject = SubjectHeaderEncoded
                Else
                    ' Terminal 2 instead decodes the converted bytes back to a string and sets
                    ' code page 932 as the subject encoding on the message.
                    msg.Subject = msg_sjis.GetString(SubjectByteSjis)
                    msg.SubjectEncoding = System.Text.Encoding.GetEncoding(932)
                End If
            End If

            '本文
            If Body.Text = vbNullString Then
                'pass
            Else
                BodyByte = msg_sjis.GetBytes(Body.Text)
                '絵文字の置き換え(au・docomo)
                ByteConvert_sjis(BodyByteSjis, BodyByte)
                ' For both Terminal 1 and 2, the converted body is decoded back to text with the
                ' same Shift_JIS encoding and given BodyEncoding 932.
                msg.Body = msg_sjis.GetString(BodyByteSjis)
                msg.BodyEncoding = System.Text.Encoding.GetEncoding(932)
            End If

        ElseIf Terminal = 3 Or Terminal = 4 Then

            'softbank
            Dim SubjectByte As Byte()
            Dim BodyByte As Byte()
            ' For Terminal 3 and 4 the text goes through UTF-8 bytes and ByteConvert_utf8, then
            ' back to a string; no SubjectEncoding or BodyEncoding is set on the message here.
            Dim SubjectByteUtf8 As Byte()
            Dim BodyByteUtf8 As Byte()

            '件名
            If Subject.Text = vbNullString Then
                'pass
            Else
                'Unicode
                SubjectByte = System.Text.Encoding.UTF8.GetBytes(Subject.Text)
                '絵文字の置き換え(softbank)
                ByteConvert_utf8(SubjectByteUtf8, SubjectByte)
                'UnicodeのままUTF8に変換
                msg.Subject = System.Text.Encoding.UTF8.GetString(SubjectByteUtf8)
            End If

            '本文
            If Body.Text = vbNullString Then
                'pass
            Else
                'Unicode
                BodyByte = System.Text.Encoding.UTF8.GetBytes(Body.Text)
                '絵文字の置き換え(softbank)
                ByteConvert_utf8(BodyByteUtf8, BodyByte)
                'UnicodeのままUTF8に変換
                msg.Body = System.Text.Encoding.UTF8.GetString(BodyByteUtf8)
            End If

        Else

            '他
            '件名
            If Subject.Text = vbNullString Then
                'pass
            Else
                Dim SubjectByte As Byte()
                Dim HeaderFormat As String = "=?{0}?B?{1}?="
                ' Other addresses get no emoji conversion, so any placeholder is sent as typed;
                ' the subject is ISO-2022-JP bytes wrapped as a B-encoded word.
                SubjectByte = msg_jis.GetBytes(Subject.Text)
                Dim SubjectHeaderEncoded As String = String.Format(HeaderFormat, "ISO-2022-JP", Convert.ToBase64String(SubjectByte, Base64FormattingOptions.None))
                msg.Subject = SubjectHeaderEncoded
            End If

            '本文
            If Body.Text = vbNullString Then
                'pass
            Else
                Dim bodyview As AlternateView
                ' The body goes out as a text/plain alternate view in code page 50220 marked 7bit;
                ' msg.Body itself is never set on this path.
                bodyview = AlternateView.CreateAlternateViewFromString(Body.Text, msg_jis, "text/plain")
                bodyview.TransferEncoding = Mime.TransferEncoding.SevenBit
                msg.AlternateViews.Add(bodyview)
            End If

        End If


        'SMTP対策認証
        If PopBeforeSmtp = "yes" Then
            ' When PopBeforeSmtp is "yes", a plain POP3 session on port 110 logs in with USER and
            ' PASS, sends STAT and quits, all before any SMTP traffic starts.
            Dim POPclient As New System.Net.Sockets.TcpClient()
            Dim POPstream As System.Net.Sockets.NetworkStream
            Dim POPmsg As String

            '接続と受信
            Try
                POPclient.Connect(PopSrv, 110)
            Catch ex As Exception
                StatusBar1.Panels(0).Text = ComboBox1.Text + "へ送信できませんでした。"
                MessageBox.Show("送信できませんでした。SMTPサーバのアドレスかネットワーク接続を確認してください。", "エラー")
                SendButton.Enabled = True
                Exit Sub
            End Try
            POPstream = POPclient.GetStream()
            Try
                ' The server greeting is read first. Each ReceiveData call here waits for one
                ' CRLF-terminated reply and throws on -ERR, so a rejected USER, PASS or STAT lands
                ' in the Catch below.
                POPmsg = ReceiveData(POPstream)

                'POP認証
                'ユーザー送信、受信
                SendData(POPstream, "USER " & PopUsr & vbCrLf)
                ' SendData without an encoding uses ASCII, so any non-ASCII character in PopUsr or
                ' PopPw is sent as '?'.
                POPmsg = ReceiveData(POPstream)
                'パスワード送信、受信
                SendData(POPstream, "PASS " & PopPw & vbCrLf)
                POPmsg = ReceiveData(POPstream)
                ' The STAT reply is read but not inspected; it is one more command that must
                ' succeed before QUIT.
                SendData(POPstream, "STAT" & vbCrLf, System.Text.Encoding.ASCII)
                POPmsg = ReceiveData(POPstream)
            Catch ex As Exception
                POPclient.Close()
                StatusBar1.Panels(0).Text = ComboBox1.Text + "へ送信できませんでした。"
                MessageBox.Show("送信できませんでした。POPサーバのアカウントかパスワードが間違っています。", "エラー")
                SendButton.Enabled = True
                Exit Sub
            End Try
            '切断
            SendData(POPstream, "QUIT" & vbCrLf, System.Text.Encoding.ASCII)
            POPclient.Close()

        End If


        'メール送信
        Try

            ' Only the host is set on the client, and Credentials are added only when SmtpAuth is
            ' "yes".
            Dim smtp As New SmtpClient()
            smtp.Host = SmtpSrv

            '認証
            If SmtpAuth = "yes" Then
                smtp.Credentials = New NetworkCredential(SmtpUsr, SmtpPw)
            End If

            Try
                ' Limits how long the connection may sit idle after the send to 1000 milliseconds.
                smtp.ServicePoint.MaxIdleTime = 1000
            Catch ex As NotImplementedException
                'Mono の SmtpClient には ServicePoint が無い
            End Try
            ' An exception from Send, or from the logging below, goes to the outer Catch.
            ' msg.Dispose is reached only when Send succeeds.
            smtp.Send(msg)  'メール送信
            StatusBar1.Panels(0).Text = ComboBox1.Text + "へ送信完了（" + SendTime + "）"
            msg.Dispose()


            '送信履歴チェック
            If RadioButton1.Checked Then

                Dim s As StreamWriter
                Dim ar As StreamReader
                Dim loglines As Integer
                Dim Line As String
                Dim copy_No As Integer
                Dim ByteTmp As Byte()

                '送信履歴書き込み
                s = New StreamWriter(CurDir & "\sendlog.txt", True, System.Text.Encoding.Default)
                ' Recipient name, subject and body are each stored as base64 of their UTF-8 bytes.
                ' Base64 has no commas or line breaks, so each record stays one line of four
                ' comma-separated fields, with the unencoded SendTime first.
                ByteTmp = System.Text.Encoding.UTF8.GetBytes(ToUser)
                Dim CodeToTmp As String = System.Convert.ToBase64String(ByteTmp)
                ByteTmp = System.Text.Encoding.UTF8.GetBytes(Subject.Text)
                Dim CodeSubjectTmp As String = System.Convert.ToBase64String(ByteTmp)
                ByteTmp = System.Text.Encoding.UTF8.GetBytes(Body.Text)
                Dim CodeBodyTmp As String = System.Convert.ToBase64String(ByteTmp)

                'ログ書き込み
                s.WriteLine(SendTime & "," & CodeToTmp & "," & CodeSubjectTmp & "," & CodeBodyTmp)
                s.Flush()
                s.Close()

                '履歴が上限を超えていたら古い履歴を消す
                ar = New StreamReader(CurDir & "\sendlog.txt", System.Text.Encoding.Default)
                Line = ar.ReadLine
                loglines = 0
                Do While Not Line Is Nothing
                    loglines = loglines + 1
                    Line = ar.ReadLine
                Loop
                ar.Close()

                If loglines > 200 Then
                    ' The log is copied aside so that it can be read while sendlog.txt is
                    ' rewritten from scratch; True overwrites a temp file left over from an
                    ' earlier run.
                    System.IO.File.Copy(CurDir & "sendlog.txt", CurDir & "sendlog_temp.txt", True)   '置き換えOK
                    '削除する行数
                    copy_No = loglines - 200
                    Dim fi As System.IO.FileInfo
                    '元配列をコピーし一行ずつ確認、最初の超過行分のテキストを削除する
                    Dim oldlog As New StreamReader(CurDir & "\sendlog_temp.txt", System.Text.Encoding.Default)
                    Dim newlog As New StreamWriter(CurDir & "\sendlog.txt", False, System.Text.Encoding.Default)
                    Dim dowork As String = oldlog.ReadLine
                    For loglines = 1 To copy_No
                        dowork = oldlog.ReadLine
                    Next
                    Do While Not dowork Is Nothing
                        newlog.WriteLine(dowork)
                        dowork = oldlog.ReadLine
                    Loop
                    oldlog.Close()
                    newlog.Flush()
                    newlog.Close()
                    ' The temp copy is deleted only after oldlog is closed, because until then the
                    ' reader still holds it open.
                    fi = New System.IO.FileInfo(CurDir & "sendlog_temp.txt")  '一時ファイルを削除する
                    fi.Delete()
                End If

            End If

        Catch ex As Exception
            ' Besides SMTP failures, this also catches failures while writing or trimming the log
            ' after a successful send; in that case this text replaces the completion status.
            StatusBar1.Panels(0).Text = ComboBox1.Text + "へ送信できませんでした。"
            MessageBox.Show("送信できませんでした。SMTPサーバのアドレスかネットワーク接続を確認してください。", "エラー")
        End Try

        ' Reached after both success and a caught failure; the earlier exits re-enable the button
        ' themselves.
        SendButton.Enabled = True

    End Sub

    '//////////////////////////
    '///////// POP通信 /////////
    '//////////////////////////
    '受信
    Private Shared Function ReceiveData(ByVal stream As NetworkStream, ByVal multiLines As Boolean, ByVal bufferSize As Integer, ByVal enc As System.Text.Encoding) As String
        ' Keeps every chunk in mem and decodes the whole buffer again on each pass, so a
        ' multi-byte character split across reads decodes once both halves have arrived.
        ' Completion is checked only when DataAvailable is False, meaning nothing more is queued
        ' at that moment.
        Dim msg As String = ""
        Dim mem As New MemoryStream
        Dim buf(bufferSize - 1) As Byte
        Dim readSize As Integer

        'パラメータにより複数行を受信する
        Do
            readSize = stream.Read(buf, 0, buf.Length)
            '行の途中で切断された時
            If readSize = 0 Then Throw New IOException("Connection closed")
            mem.Write(buf, 0, readSize)
            msg = enc.GetString(mem.ToArray())
            If stream.DataAvailable = False Then
                '最後の行の終端は\r\nか.\r\n
                If Not multiLines OrElse msg.StartsWith("-ERR") Then
                    ' A single-line reply, or an -ERR reply, counts as complete only once the text
                    ' ends in CRLF; otherwise the loop reads again and blocks in Read until more
                    ' data comes.
                    If Not msg.EndsWith(vbCrLf) Then
                        Continue Do
                    End If
                End If
                ' A single-line reply that got this far ends in CRLF and stops; a multi-line reply
                ' stops only at the CRLF "." CRLF terminator.
                If Not multiLines OrElse msg.EndsWith(vbCrLf & "." & vbCrLf) Then
                    Exit Do
                End If
            End If
        Loop
        mem.Close()
        'エラーの時
        If msg.StartsWith("-ERR") Then
            ' Only the start of the decoded text is checked; an -ERR reply becomes an
            ' ApplicationException and its text is not returned.
            Throw New ApplicationException("Received Error")
        End If
        Return msg
    End Function
    'エンコーディングJISの場合
    Private Shared Function ReceiveData(ByVal stream As NetworkStream, ByVal multiLines As Boolean, ByVal bufferSize As Integer) As String
        ' Decodes with code page 50220 by default; ASCII status lines pass through that encoding
        ' unchanged.
        Return ReceiveData(stream, multiLines, bufferSize, System.Text.Encoding.GetEncoding(50220))
    End Function
    'デフォルトでは256バイトのバッファサイズを使用
    Private Shared Function ReceiveData(ByVal stream As NetworkStream, ByVal multiLines As Boolean) As String
        ' 256 is the read chunk size, not a limit on reply length, because chunks accumulate in
        ' mem.
        Return ReceiveData(stream, multiLines, 256)
    End Function
    '1行だけ受信する場合
    Private Shared Function ReceiveData(ByVal stream As NetworkStream) As String
        ' Form used for every POP exchange in SendButton_Click: one CRLF-terminated line.
        Return ReceiveData(stream, False)
    End Function

    '送信
    Private Shared Sub SendData(ByVal stream As NetworkStream, ByVal msg As String, ByVal enc As System.Text.Encoding)
        ' Encodes the whole command and writes it in one Write; callers append the CRLF
        ' themselves.
        Dim sendBytes As Byte() = enc.GetBytes(msg)
        stream.Write(sendBytes, 0, sendBytes.Length)
    End Sub
    '送信(ASCIIコード)
    Private Shared Sub SendData(ByVal stream As NetworkStream, ByVal msg As String)
        SendData(stream, msg, System.Text.Encoding.ASCII)
    End Sub


    '件名と本文の変換(ShiftJis用)
    '入力はバイト配列でデータをわたす
    Private Sub ByteConvert_sjis(ByRef TextByteOut() As Byte, ByVal TextByteIn() As Byte)

        ' Copies TextByteIn into a buffer twice its length, replacing two kinds of sequence, then
        ' sizes TextByteOut to exactly the l bytes written. A placeholder is Header(0,0),
        ' Header(0,1) and a pair matching columns 0 and 1 of an EmojiArray row; it becomes that
        ' row's columns 2-3 for Terminal 1 or 4-5 for Terminal 2. A 0x81 lead followed by 0x48 or
        ' 0x49 becomes a fixed pair per terminal.
        Dim i, j, k, l As Integer
        Dim TextByteBuf(TextByteIn.Length * 2 - 1) As Byte

        l = 0
        For j = 0 To TextByteIn.Length - 1

            '文字列から絵文字コードに変換
            k = TextByteIn.Length - j

            ' k counts the bytes left, including this one. With three or fewer left a four-byte
            ' placeholder cannot fit, so those remaining bytes are copied as they are and j jumps
            ' to the last index.
            If TextByteIn(j) = EmojiData.Header(0, 0) Then

                If k = 1 Then
                    'データの末尾が&
                    TextByteBuf(l) = TextByteIn(j)
                    l = l + 1
                ElseIf k = 2 Then
                    'データの末尾が&;
                    TextByteBuf(l) = TextByteIn(j)
                    TextByteBuf(l + 1) = TextByteIn(j + 1)
                    l = l + 2
                    j = j + 1
                ElseIf k = 3 Then
                    '絵文字コード判定
                    TextByteBuf(l) = TextByteIn(j)
                    TextByteBuf(l + 1) = TextByteIn(j + 1)
                    TextByteBuf(l + 2) = TextByteIn(j + 2)
                    l = l + 3
                    j = j + 2
                ElseIf TextByteIn(j + 1) = EmojiData.Header(0, 1) Then

                    '&;存在時、絵文字判定
                    For i = 0 To EmojiData.EmojiMax - 1
                        ' Every row whose pair matches appends its replacement. When no row
                        ' matches, l does not move and the placeholder's four bytes are dropped
                        ' from the output.
                        If TextByteIn(j + 2) = EmojiData.EmojiArray(i, 0) And TextByteIn(j + 3) = EmojiData.EmojiArray(i, 1) Then
                            If Terminal = 1 Then
                                TextByteBuf(l) = EmojiData.EmojiArray(i, 2)
                                TextByteBuf(l + 1) = EmojiData.EmojiArray(i, 3)
                                l = l + 2
                            ElseIf Terminal = 2 Then
                                TextByteBuf(l) = EmojiData.EmojiArray(i, 4)
                                TextByteBuf(l + 1) = EmojiData.EmojiArray(i, 5)
                                l = l + 2
                            Else
                                ' For any other Terminal, two zero bytes are left in place of the
                                ' placeholder; SendButton_Click calls this method only for
                                ' Terminals 1 and 2.
                                l = l + 2
                            End If
                        End If
                    Next
                    ' j + 3 plus the For step consumes all four placeholder bytes; for example, a
                    ' placeholder found at j = 0 sends the next pass to j = 4.
                    j = j + 3
                Else
                    ' A Header(0,0) byte not followed by Header(0,1) is copied alone, and scanning
                    ' resumes at the next byte.
                    TextByteBuf(l) = TextByteIn(j)
                    l = l + 1
                End If
            ElseIf TextByteIn(j) = &H81 Then

                '～と―の変換
                If k = 1 Then
                    TextByteBuf(l) = TextByteIn(j)
                    l = l + 1
                ElseIf TextByteIn(j + 1) = &H48 Then
                    ' Terminals 1 and 2 each get their own fixed replacement for 0x81 0x48 and for
                    ' 0x81 0x49, written over the buffer slots instead of the input pair.
                    If Terminal = 1 Then
                        TextByteBuf(l) = &HF6
                        TextByteBuf(l + 1) = &H5B
                    ElseIf Terminal = 2 Then
                        TextByteBuf(l) = &HF9
                        TextByteBuf(l + 1) = &HA8
                    End If
                ElseIf TextByteIn(j + 1) = &H49 Then
                    If Terminal = 1 Then
                        TextByteBuf(l) = &HF6
                        TextByteBuf(l + 1) = &H5A
                    ElseIf Terminal = 2 Then
                        TextByteBuf(l) = &HF9
                        TextByteBuf(l + 1) = &HA7
                    End If
                Else
                    TextByteBuf(l) = TextByteIn(j)
                    TextByteBuf(l + 1) = TextByteIn(j + 1)
                End If

                ' A 0x81 lead with a following byte consumes two bytes, whether replaced or
                ' copied, which keeps the scan on the next character.
                l = l + 2
                j = j + 1

            Else
                TextByteBuf(l) = TextByteIn(j)
                l = l + 1
            End If

            'バッファ内容の出力
            If j = TextByteIn.Length - 1 Then
                ReDim TextByteOut(l - 1)
                For i = 0 To l - 1
                    TextByteOut(i) = TextByteBuf(i)
                Next
            End If

        Next j
    End Sub

    '件名と本文の変換(Unicode用)
    '入力はバイト配列でデータをわたす
    Private Sub ByteConvert_utf8(ByRef TextByteOut() As Byte, ByVal TextByteIn() As Byte)

        ' Runs the same scan as ByteConvert_sjis over UTF-8 bytes. A matched placeholder becomes
        ' the three bytes in columns 6 to 8 of its EmojiArray row, whatever the Terminal, and
        ' unmatched placeholders are dropped. The sequences EF BC 9F and EF BC 81 become EE 8C B6
        ' and EE 8C B7, and the same non-empty-input rule applies.
        Dim i, j, k, l As Integer
        Dim TextByteBuf(TextByteIn.Length * 2 - 1) As Byte

        l = 0
        For j = 0 To TextByteIn.Length - 1

            '文字列から絵文字コードに変換
            k = TextByteIn.Length - j

            If TextByteIn(j) = EmojiData.Header(0, 0) Then

                If k = 1 Then
                    'データの末尾が&
                    TextByteBuf(l) = TextByteIn(j)
                    l = l + 1
                ElseIf k = 2 Then
                    'データの末尾が&;
                    TextByteBuf(l) = TextByteIn(j)
                    TextByteBuf(l + 1) = TextByteIn(j + 1)
                    l = l + 2
                    j = j + 1
                ElseIf k = 3 Then
                    '絵文字コード判定
                    TextByteBuf(l) = TextByteIn(j)
                    TextByteBuf(l + 1) = TextByteIn(j + 1)
                    TextByteBuf(l + 2) = TextByteIn(j + 2)
                    l = l + 3
                    j = j + 2
                ElseIf TextByteIn(j + 1) = EmojiData.Header(0, 1) Then

                    '&;存在時、絵文字判定
                    For i = 0 To EmojiData.EmojiMax - 1
                        ' Three bytes are written for four consumed; for example, a five-byte
                        ' input holding one placeholder yields four bytes.
                        If TextByteIn(j + 2) = EmojiData.EmojiArray(i, 0) And TextByteIn(j + 3) = EmojiData.EmojiArray(i, 1) Then

                            'Unicode
                            TextByteBuf(l) = EmojiData.EmojiArray(i, 6)
                            TextByteBuf(l + 1) = EmojiData.EmojiArray(i, 7)
                            TextByteBuf(l + 2) = EmojiData.EmojiArray(i, 8)
                            l = l + 3
                        End If
                    Next
                    j = j + 3
                Else
                    TextByteBuf(l) = TextByteIn(j)
                    l = l + 1
                End If
            ElseIf TextByteIn(j) = &HEF Then

                '全角記号の変換
                If k = 1 Then
                    TextByteBuf(l) = TextByteIn(j)
                    l = l + 1
                ElseIf k = 2 Then
                    TextByteBuf(l) = TextByteIn(j)
                    TextByteBuf(l + 1) = TextByteIn(j + 1)
                    l = l + 2
                    j = j + 1
                ElseIf TextByteIn(j + 1) = &HBC Then
                    ' With EF BC as the first two bytes, the third decides: 9F and 81 are swapped
                    ' for fixed EE 8C sequences and anything else is copied, and all three bytes
                    ' are consumed either way.
                    If TextByteIn(j + 2) = &H9F Then
                        TextByteBuf(l) = &HEE
                        TextByteBuf(l + 1) = &H8C
                        TextByteBuf(l + 2) = &HB6
                    ElseIf TextByteIn(j + 2) = &H81 Then
                        TextByteBuf(l) = &HEE
                        TextByteBuf(l + 1) = &H8C
                        TextByteBuf(l + 2) = &HB7
                    Else
                        TextByteBuf(l) = TextByteIn(j)
                        TextByteBuf(l + 1) = TextByteIn(j + 1)
                        TextByteBuf(l + 2) = TextByteIn(j + 2)
                    End If
                    l = l + 3
                    j = j + 2
                Else
                    ' An EF not followed by BC is copied alone, so the bytes after it are examined
                    ' normally.
                    TextByteBuf(l) = TextByteIn(j)
                    l = l + 1
                End If

            Else

                TextByteBuf(l) = TextByteIn(j)
                l = l + 1
            End If

            'バッファ内容の出力
            If j = TextByteIn.Length - 1 Then
                ReDim TextByteOut(l - 1)
                For i = 0 To l - 1
                    TextByteOut(i) = TextByteBuf(i)
                Next
            End If

        Next j
    End Sub

    '宛先変更
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' Looks the chosen name up in user_data; on a match it classifies the address into
        ' Terminal and stores ToUser, ToAddr and MailAddr. ToAddr and MailAddr are cleared first,
        ' so a name with no row leaves sending blocked. If several rows share the name, each is
        ' applied in turn and the last one wins.
        Dim i As Integer

        Dim UserName As String = ComboBox1.Text
        MailAddr.Clear()
        ToAddr = vbNullString

        For i = 0 To MaxAddr

            ' A case-sensitive comparison, where 0 means the names are equal.
            If String.Compare(user_data(i, 0), UserName) = 0 Then
                ' IsMatch is unanchored, so a pattern only needs to occur somewhere in the
                ' address, and the first pattern that matches in this order decides Terminal. In
                ' the fourth pattern, \w matches a single word character before the domain.
                If Regex.IsMatch(user_data(i, 1), ".+@ezweb\.ne\.jp") Then
                    'au
                    Terminal = 1
                ElseIf Regex.IsMatch(user_data(i, 1), ".+@docomo\.ne\.jp") Then
                    'docomo
                    Terminal = 2
                ElseIf Regex.IsMatch(user_data(i, 1), ".+@softbank\.ne\.jp") Then
                    'softbank
                    Terminal = 3
                ElseIf Regex.IsMatch(user_data(i, 1), ".+@\w\.vodafone\.ne\.jp") Then
                    'vodafone
                    Terminal = 4
                Else
                    ' Addresses outside the four patterns still need text, an @ and more text.
                    ' Otherwise the lookup stops with ToAddr null and Terminal keeps its previous
                    ' value, which is harmless because sending is then refused.
                    If Not Regex.IsMatch(user_data(i, 1), ".+@.+") Then
                        MessageBox.Show("このメールアドレスは間違っているため使えません。", "注意")
                        Exit Sub
                    End If
                    Terminal = 0
                End If

                ToUser = UserName
                MailAddr.Text = user_data(i, 1)
                ToAddr = user_data(i, 1)
            Else
                'pass
            End If

        Next

    End Sub

    'クリア
    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        ' Empties the editing fields and rebuilds ComboBox1 and user_data from address.csv, so the
        ' list reflects the file's current contents.
        MailAddr.Clear()
        Subject.Clear()
        Body.Clear()
        StatusBar1.Panels(0).Text = ""

        '宛先一覧を更新
        Dim ar As StreamReader
        Dim user, mail As String
        Dim Line As String
        ar = New StreamReader(CurDir & "\address.csv", System.Text.Encoding.Default)
        Line = ar.ReadLine
        ComboBox1.Items.Clear()
        ' As in the constructor, rows are sized from a separate read of the file; the loop stops
        ' at the first null from ReadLine.
        ReDim user_data(File.ReadAllLines(CurDir & "\address.csv").Length - 1, 1)
        Dim i As Integer = 0
        Do While Not Line Is Nothing
            ' Splits only at the first comma, so an address may contain commas; a line without a
            ' comma gives -1 and Substring throws.
            Dim delimiter As Integer = Line.IndexOf(",")
            user = Line.Substring(0, delimiter)
            mail = Line.Substring(delimiter + 1)
            ComboBox1.Items.Add(user)
            user_data(i, 0) = user
            user_data(i, 1) = mail
            i = i + 1
            Line = ar.ReadLine
        Loop
        MaxAddr = i - 1
        ar.Close()
    End Sub


#Region "メニュー"
    '履歴表示
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Opens the history window modelessly; this form keeps running while it is open.
        Dim logform As New Log
        logform.Show()
    End Sub

    '履歴を消去
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' On Yes the history file is deleted outright; its existence is checked first because Kill
        ' raises an error for a missing file.
        Dim result As DialogResult = MessageBox.Show("本当にログを消去しますか？", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        '判定後
        If result = DialogResult.Yes Then
            'はい
            If System.IO.File.Exists(CurDir + "\sendlog.txt") = True Then
                Kill(CurDir + "\sendlog.txt")
            End If
        Else
            'いいえ
        End If
    End Sub

    '終了
    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        Me.Close()
    End Sub

    '設定：アカウント
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ' Opened modelessly; the settings this form sends with were read into its fields by the
        ' constructor.
        Dim accountForm As New Account
        accountForm.Show()
    End Sub

    '設定：アドレス帳
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        ' Opened modelessly; ClearButton_Click is the method that re-reads address.csv into
        ' ComboBox1.
        Dim addressForm As New Address
        addressForm.Show()
    End Sub

    '件名クリック時フラグオン
    Private Sub Subject_Entered(ByVal sender As Object, ByVal e As System.EventArgs) Handles Subject.Enter
        ' Remembered so that EmojiInput targets the box last entered even after focus has moved
        ' elsewhere.
        SelectedTextbox = 1
    End Sub

    '本文クリック時フラグオン
    Private Sub Body_Entered(ByVal sender As Object, ByVal e As System.EventArgs) Handles Body.Enter
        SelectedTextbox = 2
    End Sub

    '絵文字の挿入
    Private Sub EmojiInput(ByVal EmojiCode As String)

        ' Inserts EmojiCode at the caret of the last-entered box by rebuilding Text from the part
        ' before SelectionStart, the code and the rest. Any selected text is kept and ends up
        ' after the code. Example: Body "abc" with the caret at 1 becomes "a&;05bc", with the
        ' caret at 5.
        If SelectedTextbox = 0 Then
            Exit Sub
        End If

        Dim FrontStr, BackStr As String
        Dim InsertPoint As Integer  'カーソル位置
        Dim CopyPos As Integer      'テキスト文字数
        Dim TextEdit As TextBox

        If SelectedTextbox = 1 Then
            TextEdit = Subject
        Else
            TextEdit = Body
        End If

        '現在の選択開始位置を取得する
        InsertPoint = TextEdit.SelectionStart

        'テキスト内容を一旦コピーする
        CopyPos = 0
        TextEdit.SelectionStart = CopyPos

        '0からカーソル位置までの文字列を選択
        TextEdit.SelectionLength = InsertPoint

        '選択範囲の文字列を.SelectedTextプロパティを使って取得する
        FrontStr = TextEdit.SelectedText

        'カーソル位置以降の文字列を選択
        TextEdit.SelectionStart = InsertPoint
        TextEdit.SelectionLength = TextEdit.Text.Length - InsertPoint

        BackStr = TextEdit.SelectedText
        'テキスト内容をクリア
        TextEdit.Clear()

        TextEdit.Text = FrontStr + EmojiCode + BackStr

        ' 4 is the length of every code the menu handlers pass, "&;" plus two digits; a code of
        ' another length would misplace the caret.
        TextEdit.SelectionStart = InsertPoint + 4
        TextEdit.SelectionLength = 0    'Mono は Text を替えても選択の長さを残す

        'カーソル位置までスクロール
        TextEdit.ScrollToCaret()

    End Sub

    '笑顔
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' Each menu handler inserts a fixed four-character code. Its third and fourth characters
        ' sit where ByteConvert_sjis and ByteConvert_utf8 compare against columns 0 and 1 of
        ' EmojiArray.
        EmojiInput("&;00")
    End Sub
    '汗
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        EmojiInput("&;01")
    End Sub
    '涙
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        EmojiInput("&;02")
    End Sub
    'ダメ
    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        EmojiInput("&;03")
    End Sub
    '驚き
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        EmojiInput("&;04")
    End Sub
    '音符
    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click
        EmojiInput("&;05")
    End Sub
    'キラキラ
    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        EmojiInput("&;06")
    End Sub
    'ハート
    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        EmojiInput("&;07")
    End Sub
    '汗(マーク）
    Private Sub MenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        EmojiInput("&;08")
    End Sub
    '睡眠
    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        EmojiInput("&;09")
    End Sub
    '犬
    Private Sub MenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem44.Click
        EmojiInput("&;10")
    End Sub
    '猫
    Private Sub MenuItem45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem45.Click
        EmojiInput("&;11")
    End Sub
    'ペンギン
    Private Sub MenuItem46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem46.Click
        EmojiInput("&;12")
    End Sub
    'ひよこ
    Private Sub MenuItem47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem47.Click
        EmojiInput("&;13")
    End Sub
    'ブタ
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        EmojiInput("&;14")
    End Sub
    'もみじ
    Private Sub MenuItem48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem48.Click
        EmojiInput("&;15")
    End Sub
    'クローバー
    Private Sub MenuItem49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem49.Click
        EmojiInput("&;16")
    End Sub
    '桜
    Private Sub MenuItem50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        EmojiInput("&;17")
    End Sub
    'チューリップ
    Private Sub MenuItem51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem51.Click
        EmojiInput("&;18")
    End Sub
    '富士山
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        EmojiInput("&;19")
    End Sub
    '晴れ
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        EmojiInput("&;20")
    End Sub
    '曇り
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        EmojiInput("&;21")
    End Sub
    '雨
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        EmojiInput("&;22")
    End Sub
    '雪
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        EmojiInput("&;23")
    End Sub
    'カミナリ
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        EmojiInput("&;24")
    End Sub
    '電車
    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        EmojiInput("&;25")
    End Sub
    '自動車
    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        EmojiInput("&;26")
    End Sub
    'バス
    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        EmojiInput("&;27")
    End Sub
    '飛行機
    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        EmojiInput("&;28")
    End Sub
    '新幹線
    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        EmojiInput("&;29")
    End Sub
    '食事
    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        EmojiInput("&;30")
    End Sub
    'カフェ
    Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        EmojiInput("&;31")
    End Sub
    'バー
    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        EmojiInput("&;32")
    End Sub
    '居酒屋
    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        EmojiInput("&;33")
    End Sub
    'ケーキ
    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        EmojiInput("&;34")
    End Sub
    'ひらめき
    Private Sub MenuItem52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem52.Click
        EmojiInput("&;35")
    End Sub
    '親指OK
    Private Sub MenuItem53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem53.Click
        EmojiInput("&;36")
    End Sub
    'Ｖサイン
    Private Sub MenuItem54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem54.Click
        EmojiInput("&;37")
    End Sub
    'ダッシュ
    Private Sub MenuItem55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem55.Click
        EmojiInput("&;38")
    End Sub
    '鉛筆
    Private Sub MenuItem56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem56.Click
        ' Last code in the menu; the handlers cover "&;00" through "&;39" with no gaps.
        EmojiInput("&;39")
    End Sub
#End Region

    '履歴機能の変更
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Handles only RadioButton1, but CheckedChanged fires on both checking and unchecking, so
        ' choosing RadioButton2 also lands here and stores "no". The choice is written to
        ' setting.ini at once.
        If RadioButton1.Checked Then
            Log = "yes"
        ElseIf RadioButton2.Checked Then
            Log = "no"
        End If
        '設定の書き込み
        Account.WritePrivateProfileString("Default", "Log", Log, CurDir & "setting.ini")
    End Sub


End Class
