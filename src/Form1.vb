' A single-window text editor. Opening a file reads its whole content into the text box, and Save
' As writes the box's text to a chosen path; each success puts the path in the title. The shared
' Filename keeps the last path, which becomes the Save As dialog's default name. Every text
' change, including one caused by loading a file, shows the text's UTF-8 byte count in the status
' bar.
Partial Public Class Form1
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		' Open is wired here, not by a Handles clause, so the handler runs once per click.
		AddHandler mnuFileOpen.Click, AddressOf mnuFileOpen_Click
	End Sub

	Private Filename As String = ""
	Private Const FileFilter As String = "ﾃｷｽﾄﾌｧｲﾙ(*.txt)|*.txt|ﾃｷｽﾄﾌｧｲﾙ(*.doc)|*.doc|すべてのﾌｧｲﾙ(*.*)|*.*"

	<STAThread()> _
	Shared Sub Main()
		System.Windows.Forms.Application.Run(New Form1())
	End Sub

	Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		openFileDlg.Filter = FileFilter
		If (openFileDlg.ShowDialog() = DialogResult.OK) Then
			Dim sr As System.IO.StreamReader = Nothing
			Try
				sr = System.IO.File.OpenText(openFileDlg.FileName)
				txtBox.Text = sr.ReadToEnd()
				Filename = openFileDlg.FileName
				Me.Text = "EditorVB - " & Filename
			Catch exIO As System.IO.IOException
				MessageBox.Show("IOエラー：" & exIO.ToString())
			Catch ex As Exception
				MessageBox.Show("エラー：" & ex.ToString())
			Finally
				' sr stays Nothing if OpenText threw, so only a reader that was opened gets
				' closed.
				If sr IsNot Nothing Then
					sr.Close()
				End If
			End Try
		End If
	End Sub

	Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAs.Click
		saveFileDlg.FileName = Filename
		saveFileDlg.Filter = FileFilter
		If (saveFileDlg.ShowDialog() = DialogResult.OK) Then
			Dim sw As System.IO.StreamWriter = Nothing
			' Filename is set before writing, so it keeps the chosen path even if the write fails.
			Filename = saveFileDlg.FileName
			Try
				sw = System.IO.File.CreateText(Filename)
				sw.Write(txtBox.Text)
				Me.Text = "EditorVB - " & Filename
			Catch exIO As System.IO.IOException
				MessageBox.Show("IOエラー：" & exIO.ToString())
			Catch ex As Exception
				MessageBox.Show("エラー：" & ex.ToString())
			Finally
				If sw IsNot Nothing Then
					sw.Close()
				End If
			End Try
		End If
	End Sub

	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		txtBox.Text = ""
		' This runs after the text is cleared, so any byte count shown by TextChanged is blanked.
		statusBar1.Text = ""
    End Sub

	Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
		Me.Close()
	End Sub

	Private Sub txtBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBox.TextChanged
        dispTextSize(System.Text.Encoding.UTF8.GetByteCount(txtBox.Text))
    End Sub

	Private Sub dispTextSize(ByVal len As Integer)
		' len is the text's size in bytes as 保存 writes it (UTF-8), e.g. "あい" gives 6.
		statusBar1.Text = String.Format("{0}ﾊﾞｲﾄ", len)
	End Sub
End Class
