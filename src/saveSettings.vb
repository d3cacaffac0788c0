''' <summary>
''' Dialog shown on exit after an unsaved change: SaveButton leads to the mode's save command being
''' sent, and ExitButton leaves without saving.
''' </summary>
Public Class saveSettings

End Class
