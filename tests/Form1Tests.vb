' Drives the real Form1, as Form1.Main creates it, under Mono and Xvfb. A modal dialog is answered
' from a Timer, which ticks inside the dialog's modal loop; the dialog is the last open form.
Public Class Form1Tests
	Implements IDisposable

	''' <summary>
	''' Under xUnit each test gets a fresh instance, so each test has its own random temporary
	''' folder, created in the constructor and deleted with its contents in Dispose.
	''' </summary>
	Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

	Public Sub New()
		Directory.CreateDirectory(Dir)
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Directory.Delete(Dir, True)
	End Sub

	' Clicks item; its file dialog gets fileName and its accept button, or its cancel button where
	' fileName is Nothing. A message box is closed, and its text returned.
	Private Shared Function Answer(f As Form1, item As MenuItem, fileName As String) As String
		' This stays Nothing unless a message box was closed, so a Nothing result means the file
		' dialog was answered without any error box.
		Dim shown As String = Nothing
		Dim t As New Timer With {.Interval = 100}
		AddHandler t.Tick, Sub()
			Dim dlg As Form = Application.OpenForms(Application.OpenForms.Count - 1)
			' Until the dialog appears, the last open form is f itself, so the tick returns and
			' the timer tries again 100 ms later.
			If dlg Is f OrElse Not dlg.Visible Then Return
			' A form is treated as a message box only when its type has a non-public instance
			' field named msgbox_text.
			Dim msg = dlg.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
			If msg IsNot Nothing Then
				shown = msg.GetValue(dlg)
				dlg.Close()
			ElseIf fileName Is Nothing Then
				dlg.CancelButton.PerformClick()
			Else
				FileBox(dlg).Text = fileName
				dlg.AcceptButton.PerformClick()
			End If
		End Sub
		t.Start()
		item.PerformClick()
		' PerformClick returns only after the modal dialog has closed, so stopping here keeps the
		' timer from answering a later dialog.
		t.Stop()
		Return shown
	End Function

	Private Shared Function FileBox(c As Control) As ComboBox
		For Each child As Control In c.Controls
			Dim box = TryCast(child, ComboBox)
			' The search is depth first: the first ComboBox with the editable DropDown style is
			' the file name box, and any other control is searched through its children.
			If box Is Nothing OrElse box.DropDownStyle <> ComboBoxStyle.DropDown Then box = FileBox(child)
			If box IsNot Nothing Then Return box
		Next
		Return Nothing
	End Function

	<Fact>
	Public Sub LoadClearsTextBoxAndStatusBar()
		Using f As New Form1()
			f.Show()
			Assert.Equal("", f.txtBox.Text)
			Assert.Equal("", f.statusBar1.Text)
		End Using
	End Sub

	<Fact>
	Public Sub EditingShowsLengthInStatusBar()
		Using f As New Form1()
			f.Show()
			f.txtBox.Text = "あいう"
			' Three characters are expected to count as 9, three bytes each, as in UTF-8.
			Assert.Equal("9ﾊﾞｲﾄ", f.statusBar1.Text)
		End Using
	End Sub

	<Fact>
	Public Sub OpenFillsTextBoxAndSaveOffersItsName()
		Dim name = Path.Combine(Dir, "開く.txt"), text = "一行目です" & vbCrLf & "2行目"
		File.WriteAllText(name, text)
		Using f As New Form1()
			f.Show()
			Assert.Null(Answer(f, f.mnuFileOpen, name))
			Assert.StartsWith("ﾃｷｽﾄﾌｧｲﾙ(*.txt)|*.txt|", f.openFileDlg.Filter)
			Assert.Equal(text, f.txtBox.Text)
			' WriteAllText writes UTF-8 without a byte order mark, so the file length is the
			' expected byte count.
			Assert.Equal(New FileInfo(name).Length & "ﾊﾞｲﾄ", f.statusBar1.Text)
			Assert.Equal("EditorVB - " & name, f.Text)
			' This dialog is cancelled, and the test only checks that Save As was preset with the
			' opened name.
			Answer(f, f.mnuFileSaveAs, Nothing)
			Assert.Equal(name, f.saveFileDlg.FileName)
		End Using
	End Sub

	<Fact>
	Public Sub SaveWritesTextAndShowsName()
		Dim name = Path.Combine(Dir, "保存.txt"), text = "一行目" & vbCrLf & "二行目"
		Using f As New Form1()
			f.Show()
			f.txtBox.Text = text
			Assert.Null(Answer(f, f.mnuFileSaveAs, name))
			Assert.Equal(text, File.ReadAllText(name))
			Assert.Equal("EditorVB - " & name, f.Text)
		End Using
	End Sub

	<Fact>
	Public Sub SaveToMissingFolderShowsIOError()
		' The missing folder is never created, so the write must fail.
		Dim name = Path.Combine(Dir, "missing", "x.txt")
		Using f As New Form1()
			f.Show()
			Assert.StartsWith("IOエラー：", Answer(f, f.mnuFileSaveAs, name))
			Assert.False(File.Exists(name))
		End Using
	End Sub

	<Fact>
	Public Sub CancelChangesNothing()
		Using f As New Form1()
			f.Show()
			f.txtBox.Text = "abc"
			Assert.Null(Answer(f, f.mnuFileOpen, Nothing))
			Assert.Null(Answer(f, f.mnuFileSaveAs, Nothing))
			Assert.Equal("abc", f.txtBox.Text)
			Assert.Equal("EditorVB", f.Text)
			Assert.Empty(Directory.GetFiles(Dir))
		End Using
	End Sub

	<Fact>
	Public Sub ExitClosesWindow()
		Dim closed As Boolean = False
		Dim t As New Timer With {.Interval = 100}
		AddHandler t.Tick, Sub()
			t.Stop()
			' The first open form is the one Main created.
			Dim f As Form1 = Application.OpenForms(0)
			f.mnuFileExit.PerformClick()
			closed = f.IsDisposed
			Application.ExitThread() ' ends Main when 終了 did not
		End Sub
		t.Start()
		' Main runs the message loop that the timer ticks in, and it returns once that loop ends.
		Form1.Main()
		Assert.True(closed)
	End Sub
End Class
