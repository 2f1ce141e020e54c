' Constructs the settings form, calling InitializeComponent to build its controls.
Partial Public Class frmSettings
    Dim blnRefreshCharacters As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
