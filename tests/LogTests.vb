Imports System.IO
Imports System.Text

Public Class LogTests
    Inherits ProgramFolder

    Private Shared Function Record(time As String, name As String, subject As String, body As String) As String
        ' A record is the send time as plain text, then name, subject and body each as Base64 of
        ' UTF-8, joined by commas. The Base64 alphabet has no commas, so the texts cannot split a
        ' record.
        Return String.Join(",", {time}.Concat({name, subject, body}.Select(Function(t) Convert.ToBase64String(Encoding.UTF8.GetBytes(t)))))
    End Function

    ''' <summary>
    ''' Three records in oldest-first file order; the viewer is expected to list them newest first.
    ''' </summary>
    Private ReadOnly Records As String() = {
        Record("2007/01/01 (Mon) 10:00:00", "太郎", "件名1", "本文1"),
        Record("2007/01/02 (Tue) 11:00:00", "花子", "件名2", "本文2"),
        Record("2007/01/03 (Wed) 12:00:00", "次郎", "件名3", "本文3")}

    ''' <summary>ファイル > 履歴表示 on the main window, as the program opens it.</summary>
    Private Function OpenLog() As PCmail.Log
        WriteLines("sendlog.txt", Records)
        Return OpenFromMenu(Of PCmail.Log)(Function(window) window.MenuItem2)
    End Function

    Private Function LogLines() As String()
        ' Read with Encoding.Default, the encoding WriteLines used, so the lines compare equal to
        ' Records.
        Return File.ReadAllLines(Path.Combine(Folder, "sendlog.txt"), Encoding.Default)
    End Function

    <Fact>
    Public Sub ViewerListsNewestFirstAndShowsTheChosenSend()
        Dim log = OpenLog()
        ' Each row shows the time and the name; subject and body appear only for the chosen row.
        Assert.Equal({"2007/01/03 (Wed) 12:00:00 次郎", "2007/01/02 (Tue) 11:00:00 花子", "2007/01/01 (Mon) 10:00:00 太郎"},
                     log.LogListView.Items.Cast(Of ListViewItem)().Select(Function(row) row.Text & " " & row.SubItems(1).Text))

        ' Clearing first leaves row 1 as the only selection.
        log.LogListView.SelectedItems.Clear()
        log.LogListView.Items(1).Selected = True
        ' Row 1 of the newest-first list is the middle record, 花子's.
        Assert.Equal("件名2", log.TextBox1.Text)
        Assert.Equal("本文2", log.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub DeleteAsksAndRewritesTheOtherRecordsInOrder()
        Dim log = OpenLog()
        log.LogListView.SelectedItems.Clear()
        ' With nothing selected, Button1 only asks for a log to be chosen.
        Assert.Equal("削除したいログを選択してください", MessageBoxes.Answer(DialogResult.OK, Sub() log.Button1.PerformClick()))

        log.LogListView.Items(1).Selected = True
        ' Answering No to the confirmation, which names the chosen sender, keeps both the list and
        ' the file unchanged.
        Assert.Equal("本当に「花子」のログを削除しますか？", MessageBoxes.Answer(DialogResult.No, Sub() log.Button1.PerformClick()))
        Assert.Equal(3, log.LogListView.Items.Count)
        Assert.Equal(Records, LogLines())

        ' Row 1 is chosen again before deleting, and Yes then removes 花子's record.
        log.LogListView.Items(1).Selected = True
        MessageBoxes.Answer(DialogResult.Yes, Sub() log.Button1.PerformClick())
        Assert.Equal({"次郎", "太郎"}, log.LogListView.Items.Cast(Of ListViewItem)().Select(Function(row) row.SubItems(1).Text))
        ' The file keeps the remaining records in their oldest-first order, not in the viewer's
        ' order.
        Assert.Equal({Records(0), Records(2)}, LogLines())
    End Sub

    <Fact>
    Public Sub ClearAllHistoryDeletesTheFileOnlyWhenAnsweredYes()
        WriteLines("sendlog.txt", Records)
        Dim main = PCmail.My.Forms.Mailsend
        main.Show()
        ' MenuItem5 clears all history after a confirmation, and No keeps sendlog.txt.
        Assert.Equal("本当にログを消去しますか？", MessageBoxes.Answer(DialogResult.No, Sub() main.MenuItem5.PerformClick()))
        Assert.True(File.Exists(Path.Combine(Folder, "sendlog.txt")))

        MessageBoxes.Answer(DialogResult.Yes, Sub() main.MenuItem5.PerformClick())
        ' Yes deletes the file itself rather than emptying it.
        Assert.False(File.Exists(Path.Combine(Folder, "sendlog.txt")))
    End Sub
End Class
