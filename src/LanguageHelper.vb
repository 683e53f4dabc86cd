''' <summary>
''' Switches a form to another UI culture by applying its resources again.
''' </summary>
Public Class LanguageHelper
    Public Shared Sub SetLanguage(ByVal languageName As String, ByVal frm As Form)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(languageName)
        ' A form built by plain designer code (FrmMain) has no resources to apply.
        If frm.GetType().Assembly.GetManifestResourceInfo(frm.GetType().FullName & ".resources") Is Nothing Then Exit Sub
        Dim resources As New System.ComponentModel.ComponentResourceManager(frm.GetType())
        resources.ApplyResources(frm, "$this")
        ApplyControls(frm.Controls, resources)
    End Sub

    Private Shared Sub ApplyControls(ByVal controls As Control.ControlCollection, ByVal resources As System.ComponentModel.ComponentResourceManager)
        For Each ctl As Control In controls
            resources.ApplyResources(ctl, ctl.Name)
            ' A user control's parts are its own, not the form's.
            If Not TypeOf ctl Is UserControl Then ApplyControls(ctl.Controls, resources)
        Next
    End Sub
End Class
