Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading

''' <summary>
''' Switches a form to another UI culture by applying its resources again.
''' </summary>
Public Class LanguageHelper
    Public Shared Sub SetLanguage(ByVal languageName As String, ByVal frm As Form)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(languageName)
        Dim resources As New ComponentResourceManager(frm.GetType())
        resources.ApplyResources(frm, "$this")
        ApplyControls(frm.Controls, resources)
    End Sub

    Private Shared Sub ApplyControls(ByVal controls As Control.ControlCollection, ByVal resources As ComponentResourceManager)
        For Each ctl As Control In controls
            resources.ApplyResources(ctl, ctl.Name)
            ApplyControls(ctl.Controls, resources)
        Next
    End Sub
End Class
