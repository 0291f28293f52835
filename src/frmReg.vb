''' <summary>
''' Registration dialog that shows the serial from GetSerialNumber, points the second link at a page
''' that receives that serial, and checks an entered code with VerifySoft1. A valid code sets
''' StrRegCode and IsRegVersion and saves the code in My.Settings. Closing while still unregistered
''' opens the vendor page.
''' </summary>
Public Class frmReg

    Private Sub btnCopySerial_Click(sender As System.Object, e As System.EventArgs) Handles btnCopySerial.Click
        txtSerial.SelectAll()
        txtSerial.Copy()
    End Sub

    Private Sub frmReg_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not IsRegVersion Then OpenUrl("http://www.vendor-site.example/soft")
    End Sub

    Private Sub frmReg_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtSerial.Text = GetSerialNumber()
        Me.Text = "TXT文件拆分合并工具 - 试用版"
        ' A link target is added only when the label's first link has no data, so loading the form
        ' again doesn't stack extra links.
        If linkLabel1.Links(0).LinkData = Nothing Then
            linkLabel1.Links.Add(0, linkLabel1.Text.Length, "http://www.regsky.com/index.php?c=goods&a=info&zc_id=460")
        End If
        If linkLabel2.Links(0).LinkData = Nothing Then
            linkLabel2.Links.Add(0, linkLabel2.Text.Length, "http://www.vendor-site.example/soft/getRegcode2.asp?id=splitTxt&sid=" + txtSerial.Text)
        End If
    End Sub

    Private Sub BtnRegister_Click(sender As System.Object, e As System.EventArgs) Handles BtnRegister.Click

        ' The same trimmed text is both verified and stored, so surrounding spaces never change
        ' the result.
        If VerifySoft1(Trim(txtRegCode.Text), txtSerial.Text) Then
            MsgBox("注册成功！", MsgBoxStyle.Information, "TXT文件拆分合并工具")
            StrRegCode = Trim(txtRegCode.Text)
            IsRegVersion = True
            My.Settings.StrRegCode = StrRegCode
            Me.Close()
        Else
            MsgBox("注册码错误！", MsgBoxStyle.Exclamation, Me.Text)
            txtRegCode.Focus()
        End If

    End Sub

    Private Sub linkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkLabel1.LinkClicked, linkLabel2.LinkClicked
        e.Link.Visited = True
        Dim target As String = CType(e.Link.LinkData, String)
        ' Both labels share this handler, and a link without data shows a notice instead of
        ' opening anything.
        If String.IsNullOrEmpty(target) Then
            MsgBox("没有链接地址！", MsgBoxStyle.Information, Me.Text)
            Return
        End If
        OpenUrl(target)
    End Sub
End Class
