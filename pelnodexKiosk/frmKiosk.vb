''' <summary>
''' Kiosk window that clsKiosk creates, titles with the computer name and shows modelessly.
''' </summary>
Public Class frmKiosk
End Class
