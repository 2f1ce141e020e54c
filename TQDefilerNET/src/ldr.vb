''' <summary>
''' Resource loaders that the designer code calls at the end of InitializeComponent. Each pair
''' applies the calling form's own resources (its .resx, embedded under the form's type name):
''' the first loader of a pair applies them to the form itself, the second to its controls. A
''' form without a resource file is left as it is.
''' </summary>
Friend Module ldr
    Friend ReadOnly PrimaryLoader As New FormResourceLoader(False)
    Friend ReadOnly SecondaryLoader As New FormResourceLoader(True)
End Module

Friend Class FormResourceLoader
    Private ReadOnly blnControls As Boolean

    Public Sub New(ByVal blnApplyToControls As Boolean)
        blnControls = blnApplyToControls
    End Sub

    Public Sub load_resources(ByVal frm As Form)
        Dim resources As New System.ComponentModel.ComponentResourceManager(frm.GetType())
        Try
            resources.GetResourceSet(Globalization.CultureInfo.CurrentUICulture, True, True)
        Catch ex As Resources.MissingManifestResourceException
            Exit Sub
        End Try
        If blnControls Then
            ApplyToControls(resources, frm.Controls)
        Else
            resources.ApplyResources(frm, "$this")
        End If
    End Sub

    Private Sub ApplyToControls(ByVal resources As System.ComponentModel.ComponentResourceManager, ByVal ctlControls As Control.ControlCollection)
        For Each ctl As Control In ctlControls
            resources.ApplyResources(ctl, ctl.Name)
            ApplyToControls(resources, ctl.Controls)
        Next
    End Sub
End Class
