''' <summary>
''' Modal dialog that collects a directory and a subfolder flag and passes them back through Form1's
''' strFolder and bAddSubFolder. Those fields are only set when the dialog returns OK.
''' </summary>
Public Class FrmFolder

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' An empty or missing path shows a notice and reopens the folder picker instead of
        ' closing, so nothing is stored.
        If Not System.IO.Directory.Exists(Me.txtFolder.Text) Then
            MsgBox("请输入要添加文件的目录？", MsgBoxStyle.Information, Me.Text)
            btnSelectFolder_Click(sender, e)
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Form1.strFolder = Me.txtFolder.Text
        Form1.bAddSubFolder = Me.chkSubFolder.Checked
    End Sub

    Private Sub btnSelectFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectFolder.Click
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        If Me.FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtFolder.Text = Me.FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub FrmFolder_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

End Class
