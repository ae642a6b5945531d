' Stand-in for the automation host's browser session type (UiPath.Core.Browser), which no
' registry serves. GlobalVariables only holds and compares it, so it has no members.
Public Class Browser
End Class
