''' <summary>
''' Asks for the transpose of a midi import. The box is bound to My.Settings.MidiTranspose; Yes
''' imports with it, No without.
''' </summary>
Public Class MidiVars

End Class
