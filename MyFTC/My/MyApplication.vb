Namespace My
Partial Friend Class MyApplication

	'  
	' This template is used to override the behavior of the default "Sub Main" procedure in
	' Visual Basic. If you decide to make this class the startup object for your application,
	' you can customize your startup code by adding it to one of this class's members.
	' MyBase.Run() starts your application. This statement must be the last statement executed 
	' in your start-up code. If it is not the last statement in your code, any code in the sub 
	' procedure below it will never be invoked.
	'
	' The following is a list of events that occur in an application, in the order 
	' in which they are raised.
	'
	' Startup   - Raised when the startup of an application begins.
	' Shutdown  - Raised when the application is shutdown.
	' Unhandled Exception - Raised if the application encounters an unhandled exception.
	' Startup Next Instance  - Raised when launching a single-instance application 
	'                          and the application is already active. 
	' UnhandledExceptionHandler - Handles unhandled exceptions.
	'

	Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
		' A NullReferenceException no longer closes the application; it is dropped and the program
		' keeps running. Any other unhandled exception still ends the application, because
		' ExitApplication is left at its default of True.
		If TypeOf e.Exception Is NullReferenceException Then
			e.ExitApplication = False
		End If
	End Sub

End Class
End Namespace
