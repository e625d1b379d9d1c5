' Switches the current thread's culture and reapplies a form's localized designer resources, so
' its texts change at run time. SetLanguage loads the resources for the form's type, applies the
' form-level entry, then walks every child control recursively. Tool strips get an extra pass
' because their items are not in the Controls collection. Drop-down items recurse into nested
' menus to any depth.
Imports System.Globalization
Imports System.Threading
Imports System.ComponentModel
Public Class LanguageHelper

    ''' <summary>
    ''' 设置语言
    ''' </summary>
    ''' <param name="languageName">语言名称</param>
    ''' <param name="frm">窗口</param>
    ''' <remarks></remarks>
    Public Shared Function SetLanguage(ByVal languageName As String, ByVal frm As Form) As Boolean
        Try
            ' An unknown culture name makes GetCultureInfo throw before either culture is
            ' assigned. The Catch turns this into a False result and leaves the culture as it was.
            Threading.Thread.CurrentThread.CurrentUICulture = System.Globalization.CultureInfo.GetCultureInfo(languageName)
            Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.GetCultureInfo(languageName)

            Dim ComponentRes As New ComponentResourceManager(frm.GetType)

            ' "$this" is the resource key under which the designer stores the form's own
            ' properties.
            ComponentRes.ApplyResources(frm, "$this")
            ApplyResouce(frm, ComponentRes)
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 设置资源到窗体
    ''' </summary>
    ''' <param name="control">窗体</param>
    ''' <param name="res">资源</param>
    ''' <remarks></remarks>
    Private Shared Sub ApplyResouce(ByVal control As Control, ByVal res As ComponentResourceManager)
        For Each ctl As Control In control.Controls
            res.ApplyResources(ctl, ctl.Name)
            ApplyResouce(ctl, res)
            ' The cast makes overload resolution pick the ToolStrip version, which visits the
            ' items that the Controls loop above never reaches.
            If ctl.GetType() Is GetType(ToolStrip) Or ctl.GetType.IsSubclassOf(GetType(ToolStrip)) Then ApplyResouce(CType(ctl, ToolStrip), res)
        Next
    End Sub

    ''' <summary>
    ''' 设置资源到菜单及工具栏
    ''' </summary>
    ''' <param name="toolstrip"></param>
    ''' <param name="resources"></param>
    ''' <remarks></remarks>
    Private Shared Sub ApplyResouce(ByVal toolstrip As ToolStrip, ByVal resources As ComponentResourceManager)
        If toolstrip.Items.Count > 0 Then
            For Each item As ToolStripItem In toolstrip.Items
                ApplyResouce(item, resources)
            Next
        End If
    End Sub

    ''' <summary>
    ''' 设置资源到菜单及工具栏
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="resources"></param>
    ''' <remarks></remarks>
    Private Shared Sub ApplyResouce(ByVal item As ToolStripItem, ByVal resources As ComponentResourceManager)
        '把资源应用到窗体
        resources.ApplyResources(item, item.Name)
        '递归设置菜单明细。
        If item.GetType.IsSubclassOf(GetType(ToolStripDropDownItem)) Then
            Dim Dropdownitem As ToolStripDropDownItem = item
            If Dropdownitem.DropDownItems.Count > 0 Then
                For Each dropdownsubItem As ToolStripItem In Dropdownitem.DropDownItems
                    ApplyResouce(dropdownsubItem, resources)
                Next
            End If
        End If
    End Sub
End Class
