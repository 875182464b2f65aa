''' <summary>
''' A settings dialog that loads sender, SMTP, POP-before-SMTP and SMTP-auth values from setting.ini
''' in the application's base directory through the Win32 profile-string functions, and creates an
''' empty file when none exists. On confirm, Button2_Click validates the input, writes every value
''' back to the file, then reads each key back from the file into the shared PCmail.Mailsend fields
''' before closing. Passwords are stored as Base64 of their UTF-8 bytes, so the load and save paths
''' must keep that encoding in step. The two check boxes decide whether their groups of boxes can be
''' edited, and unchecking one clears its boxes.
''' </summary>
Public Class Account

    ''' <summary>
    ''' Base directory of the running application, set in the constructor and reused for every ini
    ''' path in this class.
    ''' </summary>
    Public CurDir As String

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        Dim st As New System.Text.StringBuilder
        CurDir = System.AppDomain.CurrentDomain.BaseDirectory

        If System.IO.File.Exists(CurDir & "\setting.ini") Then
            ' With nSize 256, each read returns at most 255 characters, because the API also
            ' writes a terminating null. The same builder is refilled by every call.
            st.Capacity = 256
            GetPrivateProfileString("Default", "FromAddr", "", st, _
            st.Capacity, CurDir & "setting.ini")
            FromAddrBox.Text = st.ToString
            GetPrivateProfileString("Default", "SmtpAddr", "", st, _
            st.Capacity, CurDir & "setting.ini")
            SmtpSrvBox.Text = st.ToString
            GetPrivateProfileString("POP", "PopBeforeSmtp", "", st, _
            st.Capacity, CurDir & "setting.ini")
            ' Any stored value other than the exact text "yes", including a missing key, leaves
            ' the box in its designer state.
            If st.ToString = "yes" Then CheckBox1.Checked = True
            GetPrivateProfileString("POP", "PopAddr", "", st, _
            st.Capacity, CurDir & "setting.ini")
            PopSrvBox.Text = st.ToString
            GetPrivateProfileString("POP", "PopUsr", "", st, _
            st.Capacity, CurDir & "setting.ini")
            PopUsrBox.Text = st.ToString
            GetPrivateProfileString("POP", "PopPw", "", st, _
            st.Capacity, CurDir & "setting.ini")
            ' Reverses the Base64 step used on save, so "YWJj" gives the bytes 97, 98, 99 and then
            ' "abc". A missing key reads as an empty string, which decodes to an empty password.
            Dim bPopPw As Byte() = System.Convert.FromBase64String(st.ToString)
            PopPwBox.Text = System.Text.Encoding.UTF8.GetString(bPopPw)
            GetPrivateProfileString("SMTP", "SmtpAuth", "", st, _
            st.Capacity, CurDir & "setting.ini")
            If st.ToString = "yes" Then CheckBox2.Checked = True
            GetPrivateProfileString("SMTP", "SmtpUsr", "", st, _
            st.Capacity, CurDir & "setting.ini")
            SmtpUsrBox.Text = st.ToString
            GetPrivateProfileString("SMTP", "SmtpPw", "", st, _
            st.Capacity, CurDir & "setting.ini")
            Dim bSmtpPw As Byte() = System.Convert.FromBase64String(st.ToString)
            SmtpPwBox.Text = System.Text.Encoding.UTF8.GetString(bSmtpPw)
        Else
            ' Writing with append False and closing at once leaves a zero-length file, so later
            ' reads fall back to their empty defaults.
            Dim file As New System.IO.StreamWriter(CurDir & "\setting.ini", _
            False, System.Text.Encoding.Default)
            file.Close()
        End If


    End Sub

    ' DLL生成
    Declare Ansi Function WritePrivateProfileString Lib "KERNEL32.DLL" ( _
    ByVal lpAppName As String, _
    ByVal lpKeyName As String, _
    ByVal lpString As String, _
    ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Copies the value, or lpDefault when the key is missing, into lpReturnedString, writing at
    ''' most nSize characters including the null.
    ''' </summary>
    Declare Ansi Function GetPrivateProfileString Lib "KERNEL32.DLL" ( _
    ByVal lpAppName As String, _
    ByVal lpKeyName As String, _
    ByVal lpDefault As String, _
    ByVal lpReturnedString As System.Text.StringBuilder, _
    ByVal nSize As Integer, _
    ByVal lpFileName As String) As Integer


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' The flags are stored as the words "yes" or "no", which the constructor and Mailsend
        ' later compare as text.
        Dim PopBS, SmtpA, SmtpPw, PopPw As String

        If CheckBox1.Checked Then
            PopBS = "yes"
        Else
            PopBS = "no"
        End If
        If CheckBox2.Checked Then
            SmtpA = "yes"
        Else
            SmtpA = "no"
        End If

        Dim st As New System.Text.StringBuilder

        ' Asks only for at least one character on each side of an @, so "a@b" passes and "ab" is
        ' rejected. Nothing is written to the file until both checks pass.
        If System.Text.RegularExpressions.Regex.IsMatch(FromAddrBox.Text, ".+@.+") = False Then
            MessageBox.Show("自分のメールアドレスが間違っています！", "注意")
            Exit Sub
        End If

        ' In Visual Basic an empty string equals Nothing, so an empty box is caught here as well.
        If SmtpSrvBox.Text = Nothing Then
            MessageBox.Show("SMTPサーバのアドレスを入力してください！", "注意")
            Exit Sub
        End If

        WritePrivateProfileString("Default", "FromAddr", FromAddrBox.Text, CurDir & "setting.ini")
        WritePrivateProfileString("Default", "SmtpAddr", SmtpSrvBox.Text, CurDir & "setting.ini")

        WritePrivateProfileString("POP", "PopBeforeSmtp", PopBS, CurDir & "setting.ini")
        WritePrivateProfileString("POP", "PopAddr", PopSrvBox.Text, CurDir & "setting.ini")
        WritePrivateProfileString("POP", "PopUsr", PopUsrBox.Text, CurDir & "setting.ini")

        ' For example, "abc" is stored as "YWJj".
        Dim bPopPw As Byte() = System.Text.Encoding.UTF8.GetBytes(PopPwBox.Text)
        PopPw = System.Convert.ToBase64String(bPopPw)
        WritePrivateProfileString("POP", "PopPw", PopPw, CurDir & "setting.ini")

        WritePrivateProfileString("SMTP", "SmtpAuth", SmtpA, CurDir & "setting.ini")
        WritePrivateProfileString("SMTP", "SmtpUsr", SmtpUsrBox.Text, CurDir & "setting.ini")

        Dim bSmtpPw As Byte() = System.Text.Encoding.UTF8.GetBytes(SmtpPwBox.Text)
        SmtpPw = System.Convert.ToBase64String(bSmtpPw)
        WritePrivateProfileString("SMTP", "SmtpPw", SmtpPw, CurDir & "setting.ini")

        'mailsend.vbに設定の反映
        st.Capacity = 256
        ' Reading back from the file rather than the boxes gives Mailsend exactly what the file
        ' holds, including the 255-character limit.
        GetPrivateProfileString("Default", "FromAddr", "", st, st.Capacity, CurDir & "setting.ini")
        PCmail.Mailsend.FromAddr = st.ToString
        GetPrivateProfileString("Default", "SmtpAddr", "", st, st.Capacity, CurDir & "setting.ini")
        PCmail.Mailsend.SmtpSrv = st.ToString
        GetPrivateProfileString("POP", "PopBeforeSmtp", "", st, st.Capacity, CurDir & "setting.ini")
        PCmail.Mailsend.PopBeforeSmtp = st.ToString
        GetPrivateProfileString("POP", "PopAddr", "", st, st.Capacity, CurDir & "setting.ini")
        PCmail.Mailsend.PopSrv = st.ToString
        GetPrivateProfileString("POP", "PopUsr", "", st, st.Capacity, CurDir & "setting.ini")
        PCmail.Mailsend.PopUsr = st.ToString
        GetPrivateProfileString("POP", "PopPw", "", st, st.Capacity, CurDir & "setting.ini")
        Dim bPP As Byte() = System.Convert.FromBase64String(st.ToString)
        PCmail.Mailsend.PopPw = System.Text.Encoding.UTF8.GetString(bPP)
        GetPrivateProfileString("SMTP", "SmtpAuth", "", st, st.Capacity, CurDir & "setting.ini")
        PCmail.Mailsend.SmtpAuth = st.ToString
        GetPrivateProfileString("SMTP", "SmtpUsr", "", st, st.Capacity, CurDir & "setting.ini")
        PCmail.Mailsend.SmtpUsr = st.ToString
        GetPrivateProfileString("SMTP", "SmtpPw", "", st, st.Capacity, CurDir & "setting.ini")
        Dim bSP As Byte() = System.Convert.FromBase64String(st.ToString)
        PCmail.Mailsend.SmtpPw = System.Text.Encoding.UTF8.GetString(bSP)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without writing anything, so edits made in the dialog are dropped.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This runs whenever the state changes, including when the constructor checks the box. That
    ''' makes loaded POP values editable.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            PopSrvBox.ReadOnly = False
            PopUsrBox.ReadOnly = False
            PopPwBox.ReadOnly = False
        Else
            PopSrvBox.ReadOnly = True
            PopUsrBox.ReadOnly = True
            PopPwBox.ReadOnly = True
            ' Clearing the boxes means a later save stores empty POP values along with "no".
            PopSrvBox.Text = Nothing
            PopUsrBox.Text = Nothing
            PopPwBox.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the POP handler for the SMTP credentials, which are saved empty
    ''' while authentication is off.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            SmtpUsrBox.ReadOnly = False
            SmtpPwBox.ReadOnly = False
        Else
            SmtpUsrBox.ReadOnly = True
            SmtpPwBox.ReadOnly = True
            SmtpUsrBox.Text = Nothing
            SmtpPwBox.Text = Nothing
        End If
    End Sub

End Class
