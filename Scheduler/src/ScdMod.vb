' Holds a single Scheduler reference that any code in the same assembly can reach.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Module ScdMod
	''' <summary>
	''' Declared without New, so it stays Nothing until something assigns it.
	''' </summary>
	Friend MyScheduler As Scheduler
End Module
