Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program keeps setting.ini, address.csv and sendlog.txt beside itself: each test starts
''' with none of them, and the program's windows are let go after it.
''' </summary>
Public MustInherit Class ProgramFolder
    Implements IDisposable

    Protected ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    Protected Sub New()
        For Each name In {"setting.ini", "address.csv", "sendlog.txt"}
            File.Delete(Path.Combine(Folder, name))
        Next
    End Sub

    Protected Sub WriteLines(name As String, ParamArray lines As String())
        File.WriteAllLines(Path.Combine(Folder, name), lines, System.Text.Encoding.Default)
    End Sub

    ''' <summary>Clicks a menu item of the main window, as the program shows it, and gives the
    ''' window that the click opened.</summary>
    Protected Shared Function OpenFromMenu(Of T As Form)(item As Func(Of PCmail.Mailsend, MenuItem)) As T
        PCmail.My.Forms.Mailsend.Show()
        item(PCmail.My.Forms.Mailsend).PerformClick()
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
        PCmail.My.Forms.Mailsend = Nothing
    End Sub
End Class
