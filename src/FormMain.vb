' Launches a chosen program with a command line built from reusable text snippets, which are kept
' as buttons on five tabbed pages and stored one per line in .\Elements\Page-N.dat. On load, the
' pages are built from those files, and the first existing file among the command-line arguments
' becomes the target. Clicking a snippet button inserts its text into txtOption through
' InsertElement, and the file and folder pickers insert quoted paths the same way. The edit,
' left-shift, move and delete check boxes change what a button click does; move and delete only
' mark buttons by font style until their box is unchecked and the user confirms. A page whose
' panel border has been set to Fixed3D is written back when the form closes.
Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO

Public Class FormMain
	''' <summary>
	''' The asterisk is replaced by the page number in GetFilePath, and being relative, the path
	''' resolves against the process's current directory.
	''' </summary>
	Private Const ELEMENT_FILE = ".\Elements\Page-*.dat"
	Private Const PAGE_MAXIMUM = 4
	''' <summary>
	''' Holds PAGE_MAXIMUM + 1 panels, pages 0 through 4, because a Visual Basic array bound is the
	''' last index.
	''' </summary>
	Private ElementsPool(PAGE_MAXIMUM) As FlowLayoutPanel

	Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		Me.Text = My.Application.Info.Title & " - Ver." & My.Application.Info.Version.ToString()

		For Index = 0 To PAGE_MAXIMUM

			ElementsPool(Index) = New FlowLayoutPanel With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.FixedSingle}
			AddHandler ElementsPool(Index).Paint, AddressOf flpElementPool_Paint
			' Tabs are added in page order; the other handlers index ElementsPool directly by
			' tabElementBank.SelectedIndex.
			tabElementBank.TabPages.Add(Index.ToString)
			tabElementBank.TabPages(Index).Controls.Add(ElementsPool(Index))

			' PageLoad returns Nothing when the file is absent or unreadable, which leaves the
			' page empty; otherwise every line, blank ones included, becomes one button in file
			' order.
			Dim PageItems() As String = PageLoad(Index)
			If PageItems IsNot Nothing Then
				For Each Item In PageItems
					ElementsPool(Index).Controls.Add(ElementMaker(Item))
				Next
			End If

		Next

		Dim Args() As String = Environment.GetCommandLineArgs()
		If Args.Length > 1 Then
			' Element 0 of GetCommandLineArgs is the program itself, so scanning starts at 1 and
			' the first argument naming an existing file becomes the target.
			For Index = 1 To Args.Length - 1
				If File.Exists(Args(Index)) Then
					txtTargetPath.Text = Path.GetDirectoryName(Args(Index))
					txtTargetName.Text = Path.GetFileName(Args(Index))
					Exit For
				End If
			Next
		End If

	End Sub

	Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
		' The Elements folder is created first if needed; when that fails, no page is written.
		If DirectryCheck() Then
			For Index = 0 To PAGE_MAXIMUM
				' A Fixed3D border marks a page as changed. Registering, editing, shifting, moving
				' and deleting set it, and only marked pages are written.
				If ElementsPool(Index).BorderStyle = BorderStyle.Fixed3D Then PageSave(Index)
			Next
		End If
	End Sub

	Private Sub tlpTarget_CellPaint(sender As Object, e As TableLayoutCellPaintEventArgs) Handles tlpTarget.CellPaint
		' Rows of fixed height get vertical hatching and columns of fixed width get horizontal
		' hatching, so a cell that is both gets a crossed pattern.
		If tlpTarget.RowStyles(e.Row).SizeType = SizeType.Absolute Then
			Using Brush As New HatchBrush(HatchStyle.LightVertical, SystemColors.ControlDark, Color.Transparent)
				e.Graphics.FillRectangle(Brush, e.CellBounds)
			End Using
		End If
		If tlpTarget.ColumnStyles(e.Column).SizeType = SizeType.Absolute Then
			Using Brush As New HatchBrush(HatchStyle.LightHorizontal, SystemColors.ControlDark, Color.Transparent)
				e.Graphics.FillRectangle(Brush, e.CellBounds)
			End Using
		End If
	End Sub

	Private Function PageLoad(ByVal Index As Integer) As String()
		Dim Result() As String = Nothing
		Try
			Dim FileName As String = GetFilePath(Index)
			If File.Exists(FileName) Then
				Result = File.ReadAllLines(FileName)
			End If
		Catch ex As Exception
			MessageBox.Show("要素(Page " & Index.ToString & ")を読み込めませんでした。" & vbCrLf & vbCrLf & ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return Result
	End Function

	''' <summary>
	''' Returns False after a successful write and True when writing failed, after the error has
	''' been shown.
	''' </summary>
	Private Function PageSave(ByVal Index As Integer) As Boolean
		Dim elements As New List(Of String)
		' Each button's text is written as one line in current control order, so left shifts and
		' moves persist, while the font marks of move and delete mode are not stored.
		For Each item As Button In ElementsPool(Index).Controls
			elements.Add(item.Text)
		Next
		Try
			File.WriteAllLines(GetFilePath(Index), elements.ToArray())
			Return False
		Catch ex As Exception
			MessageBox.Show("要素(Page " & Index.ToString & ")を保存できませんでした。" & vbCrLf & vbCrLf & ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return True
		End Try
	End Function

	Private Function DirectryCheck() As Boolean
		Try
			' GetDirectoryName on the pattern yields the single folder all pages share; True means
			' it already existed or was created.
			Dim DirectryName As String = Path.GetDirectoryName(ELEMENT_FILE)
			If Not Directory.Exists(DirectryName) Then Directory.CreateDirectory(DirectryName)
			Return True
		Catch ex As Exception
			MessageBox.Show("フォルダを作成できませんでした。" & vbCrLf & vbCrLf & ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		End Try
	End Function

	Private Function GetFilePath(ByVal Index As Integer) As String
		' For example, page 2 gives .\Elements\Page-2.dat.
		Return ELEMENT_FILE.Replace("*", Index.ToString)
	End Function

	Private Sub btnChoice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChoice.Click
		With ofdFileSelecter
			.Title = "実行するファイルを選択"
			' Starts in the current target folder, or in the user's documents folder when none is
			' set.
			.InitialDirectory = If(txtTargetPath.Text = "", Environment.GetFolderPath(Environment.SpecialFolder.Personal), txtTargetPath.Text)
			.FileName = txtTargetName.Text
			.Filter = "実行ファイル(*.exe)|*.exe|すべてのファイル(*.*)|*.*"
			.Multiselect = False
			If .ShowDialog() = DialogResult.OK Then
				txtTargetPath.Text = Path.GetDirectoryName(.FileName)
				txtTargetName.Text = Path.GetFileName(.FileName)
			End If
		End With
	End Sub

	Private Sub btnChoice_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnChoice.DragEnter
		' Only file drops are accepted; anything else shows the no-drop cursor.
		If e.Data.GetDataPresent(DataFormats.FileDrop) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub

	Private Sub btnChoice_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnChoice.DragDrop
		Dim files() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
		' Folders fail File.Exists, so the first dropped item that is a file becomes the target
		' and the rest are ignored.
		For Each droppedFile In files
			If File.Exists(droppedFile) Then
				txtTargetPath.Text = Path.GetDirectoryName(droppedFile)
				txtTargetName.Text = Path.GetFileName(droppedFile)
				Exit For
			End If
		Next
	End Sub

	Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
		Dim TargetFile As String = Path.Combine(txtTargetPath.Text, txtTargetName.Text)
		' Options are trimmed and passed as one argument string, and the program runs with its own
		' folder as working directory.
		Dim Options As String = txtOption.Text.Trim()
		If File.Exists(TargetFile) Then
			Try
				Dim Info As New ProcessStartInfo() With {
					.FileName = TargetFile,
					.WorkingDirectory = Path.GetDirectoryName(TargetFile),
					.Arguments = Options
				}
				Process.Start(Info)
				' Closing here goes through FormMain_FormClosing, so changed pages are still
				' saved.
				If chkExitWithRun.Checked Then Me.Close()
			Catch ex As Exception
				MessageBox.Show("ターゲットの実行に失敗しました。" & vbCrLf & vbCrLf & ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
		Else
			MessageBox.Show("ターゲットが存在しません。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub

	Private Sub btnOptionClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionClear.Click
		With txtOption
			' With no selection the whole option text is cleared; otherwise only the selected part
			' is removed.
			If .SelectionLength = 0 Then
				.Text = ""
			Else
				.Text = .Text.Remove(.SelectionStart, .SelectionLength)
			End If
		End With
	End Sub

	Private Sub btnInsertDirectry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertDirectry.Click
		With fbdDirectrySelecter
			.SelectedPath = If(txtTargetPath.Text = "", Environment.GetFolderPath(Environment.SpecialFolder.Personal), txtTargetPath.Text)
			If .ShowDialog() = DialogResult.OK Then
				' The double-quote cap wraps the folder in quotes unless a quote already sits next
				' to the insertion point.
				InsertElement(.SelectedPath, Cap:="""")
			End If
		End With
	End Sub

	Private Sub btnInsertFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertFile.Click
		With ofdFileSelecter
			.Title = "挿入するファイルを選択"
			.InitialDirectory = If(txtTargetPath.Text = "", Environment.GetFolderPath(Environment.SpecialFolder.Personal), txtTargetPath.Text)
			.FileName = txtTargetName.Text
			.Filter = "すべてのファイル(*.*)|*.*"
			.Multiselect = True
			If .ShowDialog() = DialogResult.OK Then
				' Joining with quote-comma-quote and capping both ends yields, for files a and b,
				' "a","b" as one inserted run.
				InsertElement(String.Join(""",""", .FileNames), Cap:="""")
			End If
		End With
	End Sub

	Private Sub btnInsert_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnInsertDirectry.DragEnter, btnInsertFile.DragEnter
		If e.Data.GetDataPresent(DataFormats.FileDrop) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub

	Private Sub btnInsertDirectry_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnInsertDirectry.DragDrop
		Dim paths As New List(Of String)
		Dim data() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
		' Folders are taken as they are and files contribute their containing folder, so two files
		' from one folder give that folder twice; when no item qualifies the joined value is empty
		' and only the caps, if any, are inserted.
		For Each item In data
			If Directory.Exists(item) Then
				paths.Add(item)
			ElseIf File.Exists(item) Then
				paths.Add(Path.GetDirectoryName(item))
			End If
		Next
		InsertElement(String.Join(""",""", paths.ToArray()), Cap:="""")
	End Sub

	Private Sub btnInsertFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnInsertFile.DragDrop
		Dim paths As New List(Of String)
		Dim data() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
		For Each item In data
			' Only existing files are kept; dropped folders are skipped.
			If File.Exists(item) Then paths.Add(item)
		Next
		InsertElement(String.Join(""",""", paths.ToArray()), Cap:="""")
	End Sub

	Private Sub InsertElement(ByVal Value As String, Optional ByVal Cap As String = " ")
		With txtOption

			' The selection is replaced: its text is removed first and the new value goes where it
			' started.
			Dim InsertPoint As Integer = .SelectionStart
			If .SelectionLength > 0 Then .Text = .Text.Remove(InsertPoint, .SelectionLength)

			' A cap is added on a side only when that side is the text edge or the neighbouring
			' character differs from the cap, so separators never double. Example: text ab cd,
			' caret at 2, value x gives a space prefix (b precedes) and no suffix (a space
			' follows), so InsertStrings is a space plus x.
			Dim InsertStrings As String = If((InsertPoint = 0) OrElse (InsertPoint > 0 AndAlso .Text.Chars(InsertPoint - 1) <> Cap), Cap, "") & _
				  Value & _
				  If((InsertPoint = .TextLength) OrElse (InsertPoint < .TextLength AndAlso .Text.Chars(InsertPoint) <> Cap), Cap, "")

			' Trim drops a space cap added at the very start or end of the text, and the caret moves
			' back by what it drops at the start.
			Dim Inserted As String = .Text.Insert(InsertPoint, InsertStrings)
			.Text = Inserted.Trim()
			' Focuses the box so the new caret position is visible.
			.Select()
			' Continuing the example, the text becomes ab x cd and the caret lands at 2 + 2 - 0 =
			' 4, just after x.
			.SelectionStart = InsertPoint + InsertStrings.Length - (Inserted.Length - Inserted.TrimStart().Length)
			.SelectionLength = 0

		End With
	End Sub

	Private Sub btnElementRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnElementRegister.Click
		Dim InputElements As String
		' A selection in the options pre-fills the prompt, so part of a command line can be saved
		' as a snippet.
		If txtOption.SelectionLength = 0 Then
			InputElements = InputBox("登録する要素を入力してください。", My.Application.Info.Title & " - [登録]")
		Else
			InputElements = InputBox("登録する要素を入力してください。", My.Application.Info.Title & " - [登録]", txtOption.SelectedText)
		End If
		If InputElements IsNot "" Then
			' New snippets go to the end of the page on the visible tab, and that page is marked
			' for saving.
			With ElementsPool(tabElementBank.SelectedIndex)
				.Controls.Add(ElementMaker(InputElements))
				.BorderStyle = BorderStyle.Fixed3D
			End With
		End If
	End Sub

	Public Function ElementMaker(ByVal Value As String) As Button
		' AutoSize with GrowAndShrink fits each button to its text, letting the flow panel wrap
		' them like words.
		Dim Bt As New Button With {.Text = Value, .AutoSize = True, .AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink}
		AddHandler Bt.Click, AddressOf Element_Click
		Return Bt
	End Function

	Private Sub Element_Click(ByVal sender As Object, ByVal e As EventArgs)
		Dim PointedElement As Button = DirectCast(sender, Button)
		' Select Case True runs the first checked mode in the order edit, left shift, move,
		' delete; with none checked the click inserts the text with the default space cap.
		Select Case True

			Case chkEdit.Checked

				Dim EditedElement As String = InputBox("内容を修正してください。", My.Application.Info.Title & " - [修正]", PointedElement.Text)
				If EditedElement IsNot "" Then
					PointedElement.Text = EditedElement
					ElementsPool(tabElementBank.SelectedIndex).BorderStyle = BorderStyle.Fixed3D
				End If

			Case chkLeftShift.Checked

				Dim ElementIndex As Integer = ElementsPool(tabElementBank.SelectedIndex).Controls.GetChildIndex(PointedElement)
				' The first button stays put; any other moves one place toward the start, which is
				' also the order PageSave writes.
				If ElementIndex > 0 Then
					ElementIndex = ElementIndex - 1
					ElementsPool(tabElementBank.SelectedIndex).Controls.SetChildIndex(PointedElement, ElementIndex)
					ElementsPool(tabElementBank.SelectedIndex).BorderStyle = BorderStyle.Fixed3D
				End If

			Case chkMove.Checked

				' Xor adds the underline on the first click and removes it on the next; nothing
				' moves until chkMove is unchecked.
				PointedElement.Font = New Font(PointedElement.Font, PointedElement.Font.Style Xor FontStyle.Underline)

			Case chkDelete.Checked

				' Strikeout is toggled the same way, and removal waits for chkDelete to be
				' unchecked.
				PointedElement.Font = New Font(PointedElement.Font, PointedElement.Font.Style Xor FontStyle.Strikeout)

			Case Else
				InsertElement(PointedElement.Text)

		End Select
	End Sub

	Private Sub chkMove_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMove.CheckedChanged
		' Runs only on uncheck. Each page is scanned from its last control down, because adding a
		' button to another panel's collection takes it out of its current one and would shift the
		' indexes still to be visited.
		If Not chkMove.Checked Then
			Dim isExec As Boolean = MessageBox.Show("下線を付けた全ての要素を、現在のページへ移動します。", My.Application.Info.Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK
			For Pages = 0 To PAGE_MAXIMUM
				For Index = ElementsPool(Pages).Controls.Count - 1 To 0 Step -1
					Dim Bt As Button = TryCast(ElementsPool(Pages).Controls(Index), Button)
					If Bt IsNot Nothing Then
						With Bt
							If (.Font.Style And FontStyle.Underline) <> 0 Then
								' On OK each underlined button is appended to the visible page and
								' both pages are marked changed; on Cancel it stays where it is.
								If isExec Then
									With ElementsPool(tabElementBank.SelectedIndex)
										.Controls.Add(Bt)
										.BorderStyle = BorderStyle.Fixed3D
									End With
									ElementsPool(Pages).BorderStyle = BorderStyle.Fixed3D
								End If
								' The mark is cleared either way; Regular resets every font style,
								' not just the underline.
								.Font = New Font(.Font, FontStyle.Regular)
							End If
						End With
					End If
				Next
			Next
		End If
	End Sub

	Private Sub chkDelete_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDelete.CheckedChanged
		' Same flow as move mode, and iterating backwards keeps the indexes valid while buttons
		' are removed.
		If Not chkDelete.Checked Then
			Dim isExec As Boolean = MessageBox.Show("打消し線を付けた全ての要素を削除します。", My.Application.Info.Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK
			For Pages = 0 To PAGE_MAXIMUM
				For Index = ElementsPool(Pages).Controls.Count - 1 To 0 Step -1
					Dim Bt As Button = TryCast(ElementsPool(Pages).Controls(Index), Button)
					If Bt IsNot Nothing Then
						With Bt
							If (.Font.Style And FontStyle.Strikeout) <> 0 Then
								If isExec Then
									' The click handler is detached and the button disposed once
									' it leaves the panel, and its page is marked so the shorter
									' list is saved.
									RemoveHandler Bt.Click, AddressOf Element_Click
									ElementsPool(Pages).Controls.Remove(Bt)
									Bt.Dispose()
									ElementsPool(Pages).BorderStyle = BorderStyle.Fixed3D
								Else
									' On Cancel the strikeout marks are cleared and the buttons
									' kept.
									.Font = New Font(.Font, FontStyle.Regular)
								End If
							End If
						End With
					End If
				Next
			Next
		End If
	End Sub

	Private Sub chkOperation_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEdit.CheckedChanged, chkMove.CheckedChanged, chkDelete.CheckedChanged, chkLeftShift.CheckedChanged
		' Checking any mode box disables the other boxes and unchecking re-enables them, so only
		' one mode can be switched on from the form; the loop casts every control in flpOperation
		' to CheckBox.
		For Each chk As CheckBox In flpOperation.Controls
			If chk IsNot sender Then chk.Enabled = Not DirectCast(sender, CheckBox).Checked
		Next
		' Repaints the visible page so its background shows the hatch of the new mode, or the
		' plain panel when none is on.
		ElementsPool(tabElementBank.SelectedIndex).Refresh()
	End Sub

	Private Sub flpElementPool_Paint(sender As Object, e As PaintEventArgs)
		' Each mode has its own hatch: blue diagonal for edit, green horizontal for left shift,
		' green vertical for move, yellow and black diagonal for delete.
		Select Case True
			Case chkEdit.Checked
				Using Brush As New HatchBrush(HatchStyle.WideDownwardDiagonal, Color.Aqua, Color.Blue)
					e.Graphics.FillRectangle(Brush, e.ClipRectangle)
				End Using
			Case chkLeftShift.Checked
				Using Brush As New HatchBrush(HatchStyle.NarrowHorizontal, Color.LimeGreen, Color.Lime)
					e.Graphics.FillRectangle(Brush, e.ClipRectangle)
				End Using
			Case chkMove.Checked
				Using Brush As New HatchBrush(HatchStyle.NarrowVertical, Color.LimeGreen, Color.Lime)
					e.Graphics.FillRectangle(Brush, e.ClipRectangle)
				End Using
			Case chkDelete.Checked
				Using Brush As New HatchBrush(HatchStyle.WideUpwardDiagonal, Color.Yellow, Color.Black)
					e.Graphics.FillRectangle(Brush, e.ClipRectangle)
				End Using
		End Select
	End Sub

End Class
