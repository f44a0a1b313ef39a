' A macro node keeps a list of linked tree nodes in Links, separate from its visible children.
' AddLink and RemoveLink edit that list, and ShowLinks rebuilds the child nodes from clones of it.
Imports System.Collections
Imports System.Windows.Forms

Public Class MacroNode
    Inherits LinkNode
    Private _Links As New System.Collections.ArrayList

    Sub New(ByVal pName As String)
        Name = pName
        Text = pName
        Tag = "M"
        ImageKey = TREE_MACRONODE.ToString
    End Sub
    Sub New()
        ImageKey = TREE_MACRONODE.ToString
    End Sub
    Public Property Links() As System.Collections.ArrayList
        Get
            Return _Links
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            Me._Links = Value
        End Set
    End Property
    ''' <summary>
    ''' Duplicates are judged by Name; a node whose Name matches an existing link is ignored without
    ''' notice.
    ''' </summary>
    Public Sub AddLink(ByVal newNode As System.Windows.Forms.TreeNode)
        If newNode Is Nothing Then Exit Sub
        For Each ln As TreeNode In Me.Links
            If ln Is Nothing Then Continue For
            If ln.Name = newNode.Name Then Exit Sub
        Next
        Me.Links.Add(newNode)
    End Sub

    ''' <summary>
    ''' Matches by Text, not by Name as AddLink does, and removes only the first match. With no
    ''' match, Remove(Nothing) leaves the list unchanged. Any exception, such as one from a Nothing
    ''' removeNode, is swallowed.
    ''' </summary>
    Public Sub RemoveLink(ByVal removeNode As System.Windows.Forms.TreeNode)
        Try
            Dim rln As TreeNode = Nothing
            For Each ln As TreeNode In Me.Links
                If ln Is Nothing Then Continue For
                If ln.Text = removeNode.Text Then
                    rln = ln
                    Exit For
                End If
            Next
            Me.Links.Remove(rln)
        Catch ex As Exception
            'ignore
        End Try
    End Sub
    ''' <summary>
    ''' Empties only the stored links; the displayed children remain until ShowLinks runs.
    ''' </summary>
    Public Sub ClearLinks()
        If Not Me.Nodes Is Nothing Then
            Me._Links.Clear()
        End If
    End Sub

    Public Sub ShowLinks()
        If Not Me.Nodes Is Nothing Then
            Me.Nodes.Clear()
        End If
        For Each ln As TreeNode In Me.Links

            If ln IsNot Nothing Then
                ' Clones are added because a TreeNode can sit in only one collection, which leaves
                ' the stored links unattached and reusable.
                Me.Nodes.Add(CType(ln.Clone, TreeNode))
            End If
        Next
    End Sub

End Class
