' Switches a form to another culture at run time, affecting only the calling thread. SetLanguage
' sets that thread's UI and formatting cultures, then reapplies the form's resources and walks its
' controls, tool strip items and drop-down items, looking each one up by its Name. Any exception
' during the switch is caught and turned into a False result.
Imports System.Globalization
Imports System.Threading
Imports System.ComponentModel
Imports System.Resources
Public Class LanguageHelper

    Public Shared Function SetLanguage(ByVal languageName As String, ByVal frm As Form) As Boolean
        Try
            ' CurrentUICulture decides which localized resources ApplyResources reads below.
            Thread.CurrentThread.CurrentUICulture = CultureInfo.GetCultureInfo(languageName)
            Thread.CurrentThread.CurrentCulture = CultureInfo.GetCultureInfo(languageName)
            Dim resources As ComponentResourceManager = New ComponentResourceManager(frm.GetType)
            ' "$this" is the key under which the designer stores the form's own properties.
            resources.ApplyResources(frm, "$this")
            ApplyResource(frm, resources)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Sub ApplyResource(
        ByVal control As Control,
        ByVal res As ComponentResourceManager)
        For Each c As Control In control.Controls
            res.ApplyResources(c, c.Name)
            ApplyResource(c, res)
            ' Tool strip items are not in Controls, so a ToolStrip or a subclass such as MenuStrip
            ' also gets a pass over its Items.
            If (c.GetType Is GetType(ToolStrip) _
            Or c.GetType.IsSubclassOf(GetType(ToolStrip))) Then
                ApplyResource(CType(c, ToolStrip), res)
            End If
        Next
    End Sub

    Private Shared Sub ApplyResource(
        ByVal toolstrip As ToolStrip,
        ByVal resources As ComponentResourceManager)
        If (toolstrip.Items.Count > 0) Then
            For Each item As ToolStripItem In toolstrip.Items
                ApplyResource(item, resources)
            Next
        End If
    End Sub

    Private Shared Sub ApplyResource(
        ByVal item As ToolStripItem,
        ByVal resources As ComponentResourceManager)
        resources.ApplyResources(item, item.Name)
        ' Recursing through DropDownItems reaches nested menus at every depth.
        If item.GetType.IsSubclassOf(GetType(ToolStripDropDownItem)) Then
            Dim toolStripMenuItem As ToolStripDropDownItem = CType(item, ToolStripDropDownItem)
            If (toolStripMenuItem.DropDownItems.Count > 0) Then
                For Each dropdownitem As ToolStripItem In toolStripMenuItem.DropDownItems
                    ApplyResource(dropdownitem, resources)
                Next
            End If
        End If
    End Sub
End Class
