Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports OptionalStarter

''' <summary>
''' Each test starts the launcher in a new temporary current folder, as the program shows it.
''' </summary>
Public Class FormMainTests
	Implements IDisposable

	' Mono's own entry point: sets what Environment.GetCommandLineArgs returns, as a command line does.
	<DllImport("__Internal")>
	Private Shared Function mono_runtime_set_main_args(ByVal Count As Integer, ByVal Args() As String) As Integer
	End Function

	''' <summary>
	''' Each test gets its own randomly named folder under the temp directory. The constructor makes
	''' it the current directory, so relative paths in WritePage and in the tests resolve inside it.
	''' </summary>
	Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
	''' <summary>
	''' Set by Start, or by the timer in the entry-point test. Dispose dereferences it, so every
	''' test must assign it first.
	''' </summary>
	Private Launcher As FormMain
	''' <summary>
	''' What the last answered dialog showed: a message box's text, or an input box's prefilled text.
	''' </summary>
	Private Shown As String

	''' <summary>
	''' Runs before each test body. The folder must be current before FormMain is built, so the
	''' launcher reads its Elements pages from there.
	''' </summary>
	Public Sub New()
		Directory.CreateDirectory(Folder)
		Environment.CurrentDirectory = Folder
	End Sub

	''' <summary>
	''' Leaves Folder as the current directory before the recursive delete, which removes the page
	''' files and everything else a test created.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		If Not Launcher.IsDisposed Then Launcher.Dispose()
		Environment.CurrentDirectory = Path.GetTempPath()
		Directory.Delete(Folder, True)
	End Sub

	''' <summary>
	''' Show is not modal, so the test keeps running on the same thread. Any WritePage calls must
	''' come before this, since the form reads the pages when it is created.
	''' </summary>
	Private Sub Start()
		Launcher = New FormMain()
		Launcher.Show()
	End Sub

	''' <summary>
	''' Writes one element per line into Elements/Page-N.dat under the current directory. For
	''' example, WritePage(0, "-v", "--help") gives a two-line Page-0.dat.
	''' </summary>
	Private Sub WritePage(ByVal Index As Integer, ByVal ParamArray Items() As String)
		Directory.CreateDirectory("Elements")
		File.WriteAllLines(Path.Combine("Elements", "Page-" & Index & ".dat"), Items)
	End Sub

	''' <summary>
	''' Takes the first control of the tab page as the container of the element buttons. Cast throws
	''' if any child of it is not a Button.
	''' </summary>
	Private Function Elements(ByVal Index As Integer) As Button()
		Return Launcher.tabElementBank.TabPages(Index).Controls(0).Controls.Cast(Of Button)().ToArray()
	End Function

	Private Function Texts(ByVal Index As Integer) As String()
		Return Elements(Index).Select(Function(Bt) Bt.Text).ToArray()
	End Function

	''' <summary>
	''' Closes the launcher, then reads the page file, or Nothing when none was written.
	''' </summary>
	Private Function Saved(ByVal Index As Integer) As String()
		' Closing is what makes the launcher write its pages. Compare
		' RegisterAddsInputToCurrentPageAndClosingSavesOnlyIt, where only Page-1.dat exists
		' afterwards.
		Launcher.Close()
		' Uses the absolute Folder path, so the result does not depend on the current directory.
		Dim FileName As String = Path.Combine(Folder, "Elements", "Page-" & Index & ".dat")
		Return If(File.Exists(FileName), File.ReadAllLines(FileName), Nothing)
	End Function

	''' <summary>
	''' Answers the next dialog: types Input into its text box, if given, and clicks Button.
	''' </summary>
	Private Sub Answer(ByVal Button As String, Optional ByVal Input As String = Nothing)
		' Must be called before the click that opens the dialog, because that click blocks until
		' the dialog closes. The timer ticks inside the dialog's modal message loop, checking
		' every 50 ms until a modal form appears.
		Dim Ticker As New Timer With {.Interval = 50}
		AddHandler Ticker.Tick,
			Sub()
				' Only the dialog is modal; the launcher opened with Show never is.
				Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(F) F.Modal)
				If Dialog Is Nothing Then Return
				' Disposing on the first hit stops the ticks, so each Answer call handles exactly
				' one dialog.
				Ticker.Dispose()
				Dim Box As TextBox = Dialog.Controls.OfType(Of TextBox)().FirstOrDefault()
				' A form without a text box is taken as a message box, whose text is read from its
				' private msgbox_text field by reflection.
				If Box Is Nothing Then
					Shown = CStr(Dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dialog))
				Else
					' Captured before Input overwrites it, so Shown holds the prefilled text, such
					' as "-b" from the selection in the register test.
					Shown = Box.Text
					If Input IsNot Nothing Then Box.Text = Input
				End If
				' First throws unless a button's text equals Button exactly.
				Dialog.Controls.OfType(Of Button)().First(Function(Bt) Bt.Text = Button).PerformClick()
			End Sub
		Ticker.Start()
	End Sub

	''' <summary>
	''' Drags the paths onto the button and drops them, as the mouse does; returns the effect the
	''' drag was given.
	''' </summary>
	Private Function Drop(ByVal Target As Button, ByVal ParamArray Paths() As String) As DragDropEffects
		' The drag allows every effect and starts at None. OnDragEnter sets Effect on this same
		' args object, and that value is what gets returned.
		Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, Paths), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
		For Each Name In {"OnDragEnter", "OnDragDrop"}
			' Calls the protected OnDragEnter, then OnDragDrop. This raises the button's DragEnter
			' and DragDrop events in mouse order.
			GetType(Control).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, {e})
		Next
		Return e.Effect
	End Function

	<Fact>
	Public Sub StartShowsPagesAndTakesFirstExistingFileAsTarget()
		WritePage(0, "-v", "--help")
		WritePage(2, "a b")
		File.WriteAllText("first.exe", "")
		File.WriteAllText("second.exe", "")
		Dim Seen() As String = Nothing
		' The entry point below blocks inside the message loop. This timer therefore inspects the
		' form from within that loop and closes it, which lets the entry point return.
		Dim Ticker As New Timer With {.Interval = 50}
		AddHandler Ticker.Tick,
			Sub()
				Ticker.Dispose()
				' Single throws unless exactly one FormMain is open.
				Launcher = Application.OpenForms.OfType(Of FormMain)().Single()
				Seen = {Launcher.Text, String.Join(",", Launcher.tabElementBank.TabPages.Cast(Of TabPage)().Select(Function(Page) Page.Text)),
					String.Join(",", Texts(0)), String.Join(",", Texts(1)), String.Join(",", Texts(2)), Launcher.txtTargetPath.Text, Launcher.txtTargetName.Text}
				Launcher.Close()
			End Sub
		Ticker.Start()

		' The first item plays the program name. missing.exe does not exist; first.exe is given as
		' an absolute path and second.exe as a relative one. Only the arguments after the name are
		' passed to the entry point.
		Dim CommandLine() As String = {"OptionalStarter.exe", "missing.exe", Path.Combine(Folder, "first.exe"), "second.exe"}
		mono_runtime_set_main_args(CommandLine.Length, CommandLine)
		GetType(FormMain).Assembly.EntryPoint.Invoke(Nothing, {CommandLine.Skip(1).ToArray()})

		' The tabs are named 0 to 4. Page 1 is empty because no file was written for it. first.exe
		' wins as the first existing file, and its folder becomes the target path.
		Assert.Equal({"OptionalStarter - Ver.1.0.0.0", "0,1,2,3,4", "-v,--help", "", "a b", Folder, "first.exe"}, Seen)
	End Sub

	<Fact>
	Public Sub DroppedFileBecomesTargetAndFolderIsSkipped()
		Directory.CreateDirectory("folder")
		File.WriteAllText("tool.exe", "")
		Start()

		' The folder is passed over, and tool.exe is taken even though it comes second. The drag
		' is answered with Copy.
		Assert.Equal(DragDropEffects.Copy, Drop(Launcher.btnChoice, Path.Combine(Folder, "folder"), Path.Combine(Folder, "tool.exe")))

		Assert.Equal(Folder, Launcher.txtTargetPath.Text)
		Assert.Equal("tool.exe", Launcher.txtTargetName.Text)
	End Sub

	<Fact>
	Public Sub RunStartsTargetInItsFolderWithOptionsAndCloses()
		Directory.CreateDirectory("bin")
		' The script writes its working directory and then its arguments into out.txt in Folder.
		File.WriteAllText(Path.Combine("bin", "run.sh"), "#!/bin/sh" & vbLf & "pwd > ../out.txt" & vbLf & "echo ""$@"" >> ../out.txt" & vbLf)
		Process.Start("chmod", "+x bin/run.sh").WaitForExit()
		Start()
		Launcher.txtTargetPath.Text = Path.Combine(Folder, "bin")
		Launcher.txtTargetName.Text = "missing.sh"
		Launcher.txtOption.Text = " -a ""b c"" "

		Answer("OK")
		Launcher.btnRun.PerformClick()
		' A missing target only brings up the message box checked here; the launcher stays open.
		Assert.Equal("ターゲットが存在しません。", Shown)
		Assert.True(Launcher.Visible)

		Launcher.txtTargetName.Text = "run.sh"
		Launcher.btnRun.PerformClick()
		' A successful run disposes the launcher at once. The script runs on its own, so the loop
		' below polls for up to about 10 seconds.
		Assert.True(Launcher.IsDisposed)
		Dim Waited As Integer = 0
		While Not File.Exists("out.txt") OrElse File.ReadAllLines("out.txt").Length < 2
			Threading.Thread.Sleep(100)
			Waited += 1
			Assert.True(Waited < 100, "The target did not run.")
		End While
		' The working directory is the target's folder. The quotes group "b c", and echo joins the
		' three arguments into "-a b c".
		Assert.Equal({Path.Combine(Folder, "bin"), "-a b c"}, File.ReadAllLines("out.txt"))
	End Sub

	<Fact>
	Public Sub ClearRemovesSelectionOrWholeOption()
		Start()
		Launcher.txtOption.Text = "-a -b -c"
		' Selects "-b". Clearing removes only the selection and keeps both spaces around it.
		Launcher.txtOption.Select(3, 2)

		Launcher.btnOptionClear.PerformClick()
		Assert.Equal("-a  -c", Launcher.txtOption.Text)

		' With nothing selected, the clear empties the whole option text.
		Launcher.txtOption.Select(0, 0)
		Launcher.btnOptionClear.PerformClick()
		Assert.Equal("", Launcher.txtOption.Text)
	End Sub

	<Fact>
	Public Sub DroppedFolderAndFileInsertFoldersInQuotes()
		Directory.CreateDirectory("a")
		Directory.CreateDirectory("b")
		File.WriteAllText(Path.Combine("b", "c.txt"), "")
		Start()

		' Folder a is inserted as is, while the file c.txt adds its parent folder b. Each is
		' quoted, and they are joined by a comma.
		Drop(Launcher.btnInsertDirectry, Path.Combine(Folder, "a"), Path.Combine(Folder, "b", "c.txt"))

		Assert.Equal("""" & Path.Combine(Folder, "a") & """,""" & Path.Combine(Folder, "b") & """", Launcher.txtOption.Text)
	End Sub

	<Fact>
	Public Sub DroppedFilesInsertJoinedInQuotes()
		Directory.CreateDirectory("folder")
		File.WriteAllText("a.txt", "")
		File.WriteAllText("b.txt", "")
		Start()

		' Here the folder is dropped and only the two files are inserted.
		Drop(Launcher.btnInsertFile, Path.Combine(Folder, "a.txt"), Path.Combine(Folder, "folder"), Path.Combine(Folder, "b.txt"))

		Assert.Equal("""" & Path.Combine(Folder, "a.txt") & """,""" & Path.Combine(Folder, "b.txt") & """", Launcher.txtOption.Text)
	End Sub

	<Fact>
	Public Sub ElementClickInsertsAtCaretWithSpaceCaps()
		WritePage(0, "-x")
		Start()
		Dim Element As Button = Elements(0)(0)
		Launcher.txtOption.Text = "a b"

		' At caret 1 in "a b", a space is added only before "-x", because one already follows it.
		Launcher.txtOption.Select(1, 0)
		Element.PerformClick()
		Assert.Equal("a -x b", Launcher.txtOption.Text)

		Launcher.txtOption.Select(Launcher.txtOption.TextLength, 0)
		Element.PerformClick()
		Assert.Equal("a -x b -x", Launcher.txtOption.Text)

		Launcher.txtOption.Select(0, 0)
		Element.PerformClick()
		Assert.Equal("-x a -x b -x", Launcher.txtOption.Text)

		' Replaces the selected "a". Both neighbours are already spaces, so no space is added.
		Launcher.txtOption.Select(3, 1)
		Element.PerformClick()
		Assert.Equal("-x -x -x b -x", Launcher.txtOption.Text)
	End Sub

	<Fact>
	Public Sub RegisterAddsInputToCurrentPageAndClosingSavesOnlyIt()
		Start()
		Launcher.tabElementBank.SelectedIndex = 1
		Launcher.txtOption.Text = "-a -b"
		Launcher.txtOption.Select(3, 2)

		' The input box comes prefilled with the selected "-b", and "-n" is entered. The following
		' Cancel adds nothing.
		Answer("OK", "-n")
		Launcher.btnElementRegister.PerformClick()
		Assert.Equal("-b", Shown)
		Answer("Cancel")
		Launcher.btnElementRegister.PerformClick()
		Assert.Equal({"-n"}, Texts(1))

		Assert.Equal({"-n"}, Saved(1))
		Assert.Equal({"Page-1.dat"}, Directory.GetFiles("Elements").Select(Function(Name) Path.GetFileName(Name)))
	End Sub

	<Fact>
	Public Sub EditChangesClickedElement()
		WritePage(0, "-a", "-b")
		Start()
		' In edit mode a click opens the input box with the element's text instead of inserting
		' it.
		Launcher.chkEdit.Checked = True

		Answer("OK", "-B")
		Elements(0)(1).PerformClick()
		Assert.Equal("-b", Shown)
		Answer("Cancel")
		Elements(0)(0).PerformClick()

		Assert.Equal({"-a", "-B"}, Saved(0))
	End Sub

	<Fact>
	Public Sub LeftShiftMovesElementLeftAndIsSaved()
		WritePage(0, "-v", "--help", "-x")
		Start()
		Launcher.chkLeftShift.Checked = True

		' Swaps the third element with the second. The click on the first element changes nothing.
		Elements(0)(2).PerformClick()
		Elements(0)(0).PerformClick()
		Launcher.chkLeftShift.Checked = False

		Assert.Equal({"-v", "-x", "--help"}, Saved(0))
	End Sub

	<Fact>
	Public Sub MoveTakesUnderlinedElementsOfEveryPageToCurrentPage()
		WritePage(0, "a", "b")
		WritePage(1, "c")
		WritePage(2, "d")
		Start()
		Launcher.tabElementBank.SelectedIndex = 1
		' Clicking marks elements. Unchecking asks first, and Cancel drops the marks, leaving the
		' font Regular.
		Launcher.chkMove.Checked = True
		Elements(1)(0).PerformClick()
		Answer("Cancel")
		Launcher.chkMove.Checked = False
		Assert.Equal(FontStyle.Regular, Elements(1)(0).Font.Style)

		Launcher.chkMove.Checked = True
		Launcher.tabElementBank.SelectedIndex = 0
		Elements(0)(0).PerformClick()
		Launcher.tabElementBank.SelectedIndex = 2
		Elements(2)(0).PerformClick()
		Launcher.tabElementBank.SelectedIndex = 1
		' On OK, the marked a and d are appended to page 1 after c, leaving page 2 with an empty
		' file.
		Answer("OK")
		Launcher.chkMove.Checked = False

		Assert.Equal({"b"}, Saved(0))
		Assert.Equal({"c", "a", "d"}, Saved(1))
		Assert.Empty(Saved(2))
	End Sub

	<Fact>
	Public Sub DeleteRemovesStruckOutElements()
		WritePage(0, "a", "b")
		WritePage(1, "c")
		Start()
		' Works like move mode: Cancel on unchecking keeps everything, while OK removes the marked
		' elements from every page.
		Launcher.chkDelete.Checked = True
		Elements(0)(0).PerformClick()
		Answer("Cancel")
		Launcher.chkDelete.Checked = False
		Assert.Equal(FontStyle.Regular, Elements(0)(0).Font.Style)

		Launcher.chkDelete.Checked = True
		Elements(0)(1).PerformClick()
		Launcher.tabElementBank.SelectedIndex = 1
		Elements(1)(0).PerformClick()
		Answer("OK")
		Launcher.chkDelete.Checked = False

		Assert.Equal({"a"}, Saved(0))
		Assert.Empty(Saved(1))
	End Sub

	<Fact>
	Public Sub ModeOnDisablesTheOtherModes()
		Start()
		Dim Modes() As CheckBox = {Launcher.chkEdit, Launcher.chkLeftShift, Launcher.chkMove, Launcher.chkDelete}
		For Each Mode In Modes
			' While one mode is checked, only that check box stays enabled.
			Mode.Checked = True
			Assert.All(Modes, Sub(Other) Assert.Equal(Other Is Mode, Other.Enabled))
			' Switching off 頁間移動 or 削除 asks before it acts.
			If Mode Is Launcher.chkMove OrElse Mode Is Launcher.chkDelete Then Answer("Cancel")
			Mode.Checked = False
			Assert.All(Modes, Sub(Other) Assert.True(Other.Enabled))
		Next
	End Sub

End Class
