Partial Public Class Form1
	Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

	'Dispose はオーバーライドされてコンポーネントの一覧をクリーンアップします。
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtBox = New System.Windows.Forms.TextBox
        Me.saveFileDlg = New System.Windows.Forms.SaveFileDialog
        Me.openFileDlg = New System.Windows.Forms.OpenFileDialog
        Me.menuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.mnuFileSaveAs = New System.Windows.Forms.MenuItem
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.statusBar1 = New System.Windows.Forms.StatusBar
        Me.SuspendLayout()
        '
        'txtBox
        '
        Me.txtBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBox.Multiline = True
        Me.txtBox.Name = "txtBox"
        Me.txtBox.Size = New System.Drawing.Size(272, 129)
        Me.txtBox.TabIndex = 4
        Me.txtBox.Text = "txtBox"
        '
        'saveFileDlg
        '
        Me.saveFileDlg.FileName = "doc1"
        '
        'menuItem3
        '
        Me.menuItem3.Index = 2
        Me.menuItem3.Text = "-"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 3
        Me.mnuFileExit.Text = "終了(&X)"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Index = 1
        Me.mnuFileSaveAs.Text = "保存(&S)"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Index = 0
        Me.mnuFileOpen.Text = "開く(&O)"
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileOpen, Me.mnuFileSaveAs, Me.menuItem3, Me.mnuFileExit})
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = ""
        '
        'statusBar1
        '
        Me.statusBar1.Location = New System.Drawing.Point(0, 129)
        Me.statusBar1.Name = "statusBar1"
        Me.statusBar1.Size = New System.Drawing.Size(272, 16)
        Me.statusBar1.TabIndex = 5
        Me.statusBar1.Text = "statusBar1"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(272, 145)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtBox, Me.statusBar1})
        Me.Menu = Me.mainMenu1
        Me.Name = "Form1"
        Me.Text = "EditorVB"
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents mainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents txtBox As System.Windows.Forms.TextBox
	Friend WithEvents saveFileDlg As System.Windows.Forms.SaveFileDialog
	Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
	Friend WithEvents openFileDlg As System.Windows.Forms.OpenFileDialog
	Friend WithEvents menuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
	Friend WithEvents statusBar1 As System.Windows.Forms.StatusBar
	Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileSaveAs As System.Windows.Forms.MenuItem
#End Region

End Class
