''' <summary>
''' BackUp window: the backup folders of the JTDX and WSJT-X logs, the backup at every start, and
''' a backup now. Its settings are kept through ini_write when it closes.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' The window starts from the current global settings, with the result label empty.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = jtdx_auto_backup_path
        TextBox2.Text = wsjtx_auto_backup_path
        CheckBox1.Checked = (auto_backup_falg = "Yes")
        Label3.Text = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fbd As New FolderBrowserDialog
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fbd As New FolderBrowserDialog
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            TextBox2.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The on-screen paths and checkbox are copied to the globals first, so the backup uses
        ' what is shown. tmp then lists each copy made, or is empty when none was made.
        set_backup_items_sub()
        log_backup_sub()
        Label3.Text = tmp
    End Sub

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Settings are saved whenever the window closes, whether or not a backup was run.
        set_backup_items_sub()
        ini_write()
    End Sub

    Private Sub set_backup_items_sub()
        jtdx_auto_backup_path = TextBox1.Text
        wsjtx_auto_backup_path = TextBox2.Text

        If CheckBox1.Checked = True Then
            auto_backup_falg = "Yes"
        Else
            auto_backup_falg = "No"
        End If
    End Sub

End Class
