''' <summary>Basisformular der Fenster im Hauptfenster; hält den ToolTip1 ihrer Designer.</summary>
Public Class frmMaster
    Inherits System.Windows.Forms.Form

    Friend ToolTip1 As New System.Windows.Forms.ToolTip()
End Class
