Imports System.Reflection

''' <summary>
''' Answers the message boxes DWC shows while an action runs, so a test can read their texts.
''' </summary>
Friend Module Dialogs
    Public Function Shown(Action As Action, Optional Answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim Texts As New List(Of String)
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        Texts.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
                                        Box.DialogResult = Answer
                                    Next
                                End Sub
        Closer.Start()
        Try
            Action()
        Finally
            Closer.Stop()
        End Try
        Return Texts
    End Function
End Module
