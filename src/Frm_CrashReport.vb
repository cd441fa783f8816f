''' <summary>
''' Shows error text in a window sized to the primary screen and laid out on load, lets the user
''' copy that text to the clipboard, and hides rather than closes on OK.
''' </summary>
Public Class Frm_CrashReport


    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Me.Hide()

    End Sub


    Private Sub BtnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCopy.Click
        ' Clipboard errors are ignored, so a failed copy does nothing visible.
        On Error Resume Next
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(Me.TxbError.Text)
    End Sub


    Private Sub FrmCrashReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim W As Integer
        Dim H As Integer
        Dim D As Integer
        W = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        H = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        D = 10
        Me.Top = D
        ' Centres horizontally, e.g. a 1920-wide screen and 800-wide form give Left 560.
        Me.Left = (W - Me.Width) / 2
        Me.Height = H - 100
        With TxbError
            .Top = D
            .Left = D
            .Height = Me.Height - 100
        End With
        With Label1
            .Top = TxbError.Top + TxbError.Height + D
            .Left = D
        End With
        With BtnCopy
            .Top = Label1.Top
            .Left = Label1.Left + Label1.Width + D
        End With
        With BtnOK
            .Top = Label1.Top
            ' Places OK after the copy button, keeping a D-pixel gap between each control.
            .Left = Label1.Left + Label1.Width + BtnCopy.Width + 2 * D
        End With


    End Sub
End Class
