Imports System.Reflection

''' <summary>Answers the message box that an action shows, so that the test goes on.</summary>
Public Module MessageBoxes

    ''' <summary>Runs the action, answers its first message box with reply and gives that box's
    ''' text; Nothing where no box was shown.</summary>
    Public Function Answer(reply As DialogResult, action As Action) As String
        Dim text As String = Nothing
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms
                        If box.GetType().Name = "MessageBoxForm" Then
                            timer.Stop()
                            text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                            box.DialogResult = reply
                            Exit For
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return text
    End Function

End Module
