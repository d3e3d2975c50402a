''' <summary>
''' Clears a balloon that a tray icon is showing, by hiding and reshowing the icon, as the first
''' load of the queue does when nothing is pending.
''' </summary>
Public Module Balloon
    Public Sub HideBalloon(ByVal icon As NotifyIcon)
        icon.Visible = False
        icon.Visible = True
    End Sub
End Module
