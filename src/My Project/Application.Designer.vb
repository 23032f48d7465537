Namespace My

	Partial Friend Class MyApplication

		Protected Overrides Sub OnCreateMainForm()
			Me.MainForm = Global.OptionalStarter.FormMain
		End Sub

	End Class

End Namespace
