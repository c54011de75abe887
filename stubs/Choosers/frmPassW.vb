' Stand-in for the maker's password dialog FrmPassWard.frmPassW (not available): asks for a numeric password;
' OK closes it with DialogResult.Yes only when the number equals the slip password of clsCommDB's settings.
Namespace FrmPassWard
    Public Class frmPassW
        Inherits Form

        ' The number typed (0 when blank or cancelled).
        Public mintPassWord As Integer

        Private ReadOnly txtPass As New TextBox With {.Name = "txtPass", .PasswordChar = "*"c, .MaxLength = 9, .Location = New Point(100, 14), .Width = 140}

        Public Sub New()
            Name = "frmPassW"
            Text = "パスワード入力"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MinimizeBox = False
            MaximizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(270, 96)
            Dim btnOK As New Button With {.Text = "OK", .Location = New Point(84, 54), .Size = New Size(85, 30)}
            Dim btnCancel As New Button With {.Text = "キャンセル", .Location = New Point(175, 54), .Size = btnOK.Size, .DialogResult = DialogResult.No}
            AddHandler txtPass.KeyPress, Sub(s, e) e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar)
            AddHandler btnOK.Click, Sub()
                                        Integer.TryParse(txtPass.Text, mintPassWord)
                                        DialogResult = If(mintPassWord = New clsCommDB.mclsCommDB().gint伝票Pass, DialogResult.Yes, DialogResult.No)
                                    End Sub
            AddHandler btnCancel.Click, Sub() mintPassWord = 0
            Controls.AddRange({New Label With {.Text = "パスワード", .Location = New Point(12, 17), .AutoSize = True}, txtPass, btnOK, btnCancel})
            AcceptButton = btnOK
            CancelButton = btnCancel
        End Sub

        ' Made once and shown again: every showing starts with an empty box.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            mintPassWord = 0
            txtPass.Text = ""
            ActiveControl = txtPass
        End Sub
    End Class
End Namespace
