' Static helpers that embed a child view's main panel in a parent panel, and merge or unmerge tool
' strips with the WinForms ToolStripManager. The child is told to leave top-level mode before its
' panel is moved into the parent. Tool strips are merged from the child into the parent, and a
' revert affects only the main form's strip.
Imports System.Windows.Forms

Public Class PanelAndToollStripManager

    Public Shared Sub MergePanels(ByVal parent As IViewFormMain, ByVal child As IChildView)

        child.UpdateTopLevel(False)
        parent.GetMainPanel.Controls.Add(child.GetMainPanel)

    End Sub

    Public Shared Sub MergePanels(ByVal parent As IChildView, ByVal child As IChildView)

        child.UpdateTopLevel(False)
        parent.GetChildPanel.Controls.Add(child.GetMainPanel)
        ' The parent's child panel takes the child's scroll minimum, so it can scroll over the
        ' whole child content.
        parent.GetChildPanel.AutoScrollMinSize = child.GetMainPanel.AutoScrollMinSize

    End Sub

    Public Shared Sub MergeToolStrips(ByVal parent As IViewFormMain, ByVal child As IChildView)

        ToolStripManager.Merge(child.GetToolstrip, parent.GetToolstrip)

    End Sub

    Public Shared Sub MergeToolStrips(ByVal parent As IChildView, ByVal child As IChildView)

        ToolStripManager.Merge(child.GetToolstrip, parent.GetToolstrip)

    End Sub

    Public Shared Sub RevertMergedToolStrips(ByVal parent As IViewFormMain)

        Try
            ToolStripManager.RevertMerge(parent.GetToolstrip)
        Catch ex As ArgumentNullException
            ' Mono throws when nothing is merged yet, where .NET Framework returns False.
        End Try
        ' Repaint so that items removed by the revert no longer show.
        parent.GetToolstrip.Invalidate()

    End Sub

End Class
