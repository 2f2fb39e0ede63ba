''' <summary>
''' Starts the program, showing Frm_Main with visual styles until it closes.
''' </summary>
Module Startup

	<STAThread()> _
	Sub Main()
		Application.EnableVisualStyles()
		Application.DoEvents()
		Application.Run(Frm_Main)
		Application.Exit()
	End Sub

End Module
