' Builds and drives the form's navigation: at load it fills TreeView1 from the XML index in
' main_index and shows an RTF welcome text, then handles browsing the tree, moving to sibling
' chapters and closing tabs in TabControl1. AddTreeViewChildNodes walks the XML recursively and
' tags each tree node with a short collection code. Tree clicks, double-clicks and the
' previous/next buttons pass the chosen node to actualizar_informacion or childnode_to_webbrowser.
' The tab handlers share one 14x14 hit box beside the selected tab's title for closing it. Most
' hover handlers put a hint in ToolStripStatusLabel1 and clear it when the pointer leaves.
Imports System.IO
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim writer As StreamWriter
        Dim rtf_text As String
        Dim temp_file As String
        Dim xml_doc As XmlDocument = New XmlDocument()
        ' main_index must name a readable XML file; a missing or malformed file throws here,
        ' before any of the form is set up.
        xml_doc.Load(main_index)
        TreeView1.Nodes.Clear()
        AddTreeViewChildNodes(TreeView1.Nodes, xml_doc.DocumentElement)
        ' Collapsing runs after the tree is built because EnsureVisible on each leaf during the
        ' build expands its ancestors.
        TreeView1.CollapseAll()
        cambio_focus()
        av_ComboBox.SelectedIndex = 0
        av_limit.SelectedIndex = 2
        ToolStripStatusLabel1.Text = ""
        ' Requires at least one top-level node. Setting the selection raises AfterSelect, so
        ' actualizar_informacion runs once at startup.
        TreeView1.SelectedNode = TreeView1.Nodes(0)
        ' RichTextBox.LoadFile takes a path, so the RTF text from the resources goes through a
        ' temporary file that is deleted once loaded.
        temp_file = Path.GetTempFileName()
        writer = New StreamWriter(temp_file)
        rtf_text = My.Resources.RTF_inicio
        writer.Write(rtf_text)
        ' The writer must be closed before LoadFile so the text is flushed to disk and the file is
        ' no longer held open.
        writer.Close()
        RichTextBox1.LoadFile(temp_file)
        File.Delete(temp_file)
        ToolStripButton7.Enabled = False
        Dim screen_bounds As Rectangle = Screen.PrimaryScreen.Bounds
        ' Shrinks the form to its minimum height when the primary screen is shorter than the form
        ' or under 700 pixels high, e.g. a 768-pixel screen with a 900-pixel form.
        If screen_bounds.Height < Me.Height Or Screen.PrimaryScreen.Bounds.Height < 700 Then
            Me.Height = MinimumSize.Height
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        actualizar_informacion()
    End Sub

    Private Sub TreeView1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseMove
        ' Gives the tree focus whenever the pointer moves over it, even without a click.
        TreeView1.Select()
        ToolStripStatusLabel1.Text = "Navegue por Las colecciones y visualice directamente el libro o capítulo que desea haciendo doble click en el título"
    End Sub

    Private Sub TreeView1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView1.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' NextNode only looks at siblings, so at the last chapter of a book nothing happens; it
        ' does not move on to the next book.
        Dim next_node As TreeNode = TreeView1.SelectedNode.NextNode
        If next_node Is Nothing Then Exit Sub
        childnode_to_webbrowser(next_node, 1)
        ' Setting SelectedNode raises AfterSelect, which also runs actualizar_informacion for the
        ' new node.
        TreeView1.SelectedNode = next_node
        deshabilitar_botones()
    End Sub

    Private Sub ToolStripButton4_MouseMove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para acceder al capítulo siguiente del libro actual"
    End Sub

    Private Sub ToolStripButton4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Mirror of the next button: PrevNode is Nothing on the first sibling, and the click then
        ' does nothing.
        Dim prev_node As TreeNode = TreeView1.SelectedNode.PrevNode
        If prev_node Is Nothing Then Exit Sub
        childnode_to_webbrowser(prev_node, 1)
        TreeView1.SelectedNode = prev_node
        deshabilitar_botones()
    End Sub

    Private Sub ToolStripButton3_MouseMove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para acceder al capítulo anterior del libro actual"
    End Sub

    Private Sub ToolStripButton3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub

    Public Sub treeView1_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        actualizar_informacion()
    End Sub

    Public Sub treeView1_NodeMouseDBClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        ' Double-click passes 0 as the second argument, while the previous/next buttons pass 1.
        childnode_to_webbrowser(e.Node, 0)
    End Sub

    ''' <summary>
    ''' Recursively copies every XML element except BookCapCount into the tree: the first attribute
    ''' becomes the visible text and the second becomes the node Name. The Tag gets a code ("dba",
    ''' "rv", "cba" or "ep") when one of four collection titles matches.
    ''' </summary>
    Private Sub AddTreeViewChildNodes(ByVal parent_nodes As TreeNodeCollection, ByVal xml_node As XmlNode)
        Dim child_node As XmlNode
        Dim new_node As TreeNode
        For Each child_node In xml_node.ChildNodes
            If child_node.Name <> "BookCapCount" Then
                new_node = parent_nodes.Add(child_node.Attributes(0).Value)
                new_node.Name = child_node.Attributes(1).Value
                ' Below the Collections element, the Tag comes from the parent's title, or else
                ' from the grandparent's. A node deeper than that, or under an unknown title,
                ' keeps no Tag.
                If Not child_node.ParentNode Is Nothing And Not child_node.ParentNode.Name = "Collections" Then
                    If child_node.ParentNode.Attributes(0).Value = "Diccionario Bíblico Adventista" Then
                        new_node.Tag = "dba"
                    ElseIf child_node.ParentNode.Attributes(0).Value = "Biblia Reina Valera 1960" Then
                        new_node.Tag = "rv"
                    ElseIf child_node.ParentNode.Attributes(0).Value = "Comentario Bíblico Adventista" Then
                        new_node.Tag = "cba"
                    ElseIf child_node.ParentNode.Attributes(0).Value = "Libros del Espíritu de Profecía" Then
                        new_node.Tag = "ep"
                    ElseIf child_node.ParentNode.ParentNode IsNot Nothing Then
                        If child_node.ParentNode.ParentNode.Attributes(0).Value = "Diccionario Bíblico Adventista" Then
                            new_node.Tag = "dba"
                        ElseIf child_node.ParentNode.ParentNode.Attributes(0).Value = "Biblia Reina Valera 1960" Then
                            new_node.Tag = "rv"
                        ElseIf child_node.ParentNode.ParentNode.Attributes(0).Value = "Comentario Bíblico Adventista" Then
                            new_node.Tag = "cba"
                        ElseIf child_node.ParentNode.ParentNode.Attributes(0).Value = "Libros del Espíritu de Profecía" Then
                            new_node.Tag = "ep"
                        End If
                    End If
                ElseIf Not child_node.ParentNode Is Nothing And child_node.ParentNode.Name = "Collections" Then
                    If child_node.Attributes(0).Value = "Diccionario Bíblico Adventista" Then
                        new_node.Tag = "dba"
                    ElseIf child_node.Attributes(0).Value = "Biblia Reina Valera 1960" Then
                        new_node.Tag = "rv"
                    ElseIf child_node.Attributes(0).Value = "Comentario Bíblico Adventista" Then
                        new_node.Tag = "cba"
                    ElseIf child_node.Attributes(0).Value = "Libros del Espíritu de Profecía" Then
                        new_node.Tag = "ep"
                    End If
                End If
                AddTreeViewChildNodes(new_node.Nodes, child_node)
                ' EnsureVisible on each leaf expands the branch that holds it. Form1_Load
                ' collapses everything again afterwards.
                If new_node.Nodes.Count = 0 Then
                    new_node.EnsureVisible()
                End If
            End If
        Next
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        TreeView1.ExpandAll()
    End Sub

    Private Sub ToolStripButton6_MouseMove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para expandir todo el árbol de colecciones"
    End Sub

    Private Sub ToolStripButton6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub

#Region "TABCONTROL"
    Private Sub TabControl1_MouseDBClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl1.MouseDoubleClick
        cambio_focus()
        ' The close area is the selected tab's rectangle shifted 8 pixels right and 2 down and cut
        ' to 14x14. A tab at X=100, Y=0 is hit for X 108 to 121 and Y 2 to 15.
        Dim tabLocation As Point = New Point(7, 2)
        Dim tc As TabControl = CType(sender, TabControl)
        Dim p As Point = e.Location
        Dim _width As Integer = 8
        Dim actualTabRect As Rectangle = TabControl1.GetTabRect(tc.SelectedIndex)

        actualTabRect.Offset(_width, tabLocation.Y)
        actualTabRect.Width = 14
        actualTabRect.Height = 14

        Dim tp As TabPage = tc.TabPages(tc.SelectedIndex)

        ' Tabs whose ImageIndex is 1 are never closed this way.
        If actualTabRect.Contains(p) And TabControl1.SelectedTab.ImageIndex <> 1 Then
            Dim tab_anterior_pos As Integer = tc.SelectedIndex - 1
            ' After closing, the tab to the left is selected. Closing tab 0 selects index 0, which
            ' is the tab that was at index 1.
            If tab_anterior_pos < 0 Then
                tab_anterior_pos = 0
            End If
            tc.TabPages.Remove(tp)
            TabControl1.SelectedIndex = tab_anterior_pos
            cambio_focus()
        End If
    End Sub

    Private Sub TabControl1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl1.MouseClick
        cambio_focus()
        ' A single click closes a tab only when focus_anterior equals focus_actual after
        ' cambio_focus has run. Otherwise the click only records the focus change.
        If focus_anterior = focus_actual And TabControl1.SelectedTab.ImageIndex <> 1 Then
            Dim tabLocation As Point = New Point(7, 2)
            Dim tc As TabControl = CType(sender, TabControl)
            Dim p As Point = e.Location
            Dim _width As Integer = 8
            Dim actualTabRect As Rectangle = TabControl1.GetTabRect(tc.SelectedIndex)

            actualTabRect.Offset(_width, tabLocation.Y)
            actualTabRect.Width = 14
            actualTabRect.Height = 14

            Dim tp As TabPage = tc.TabPages(tc.SelectedIndex)

            If actualTabRect.Contains(p) Then
                Dim tab_anterior_pos As Integer = tc.SelectedIndex - 1
                If tab_anterior_pos < 0 Then
                    tab_anterior_pos = 0
                End If
                tc.TabPages.Remove(tp)
                TabControl1.SelectedIndex = tab_anterior_pos
                cambio_focus()
            End If
        End If

    End Sub

    Private Sub TabControl1_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.MouseMove
        Dim tabLocation As Point = New Point(7, 2)
        Dim tc As TabControl = CType(sender, TabControl)
        ' MouseMove here gets a plain EventArgs, so the pointer is read from Cursor.Position and
        ' converted to the control's client coordinates.
        Dim p As Point = TabControl1.PointToClient(Cursor.Position)

        Dim _width As Integer = 8
        Dim actualTabRect As Rectangle = TabControl1.GetTabRect(tc.SelectedIndex)


        actualTabRect.Offset(_width, tabLocation.Y)
        actualTabRect.Width = 14
        actualTabRect.Height = 14

        ' Uses the same 14x14 hit box as the click handlers, so the hand cursor appears exactly
        ' where a click would close the tab.
        If actualTabRect.Contains(p) And TabControl1.SelectedTab.ImageIndex <> 1 Then
            tc.Cursor = Cursors.Hand

        Else
            tc.Cursor = Cursors.Arrow

        End If
        ' Each move rewrites the status text with the open tab count and the selected tab's title.
        ToolStripStatusLabel1.Text = TabControl1.TabCount & " Pestañas abiertas en el panel.      Título de la pestaña actual: " & TabControl1.SelectedTab.Text

    End Sub

    Private Sub TabControl1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub

#End Region

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        TreeView1.CollapseAll()
    End Sub

    Private Sub ToolStripButton5_MouseMove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.MouseMove
        ToolStripStatusLabel1.Text = "Haga click para contraer todo el árbol de colecciones"
    End Sub

    Private Sub ToolStripButton5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub

    ''' <summary>
    ''' Opens Dialog1 modally, so the form waits until the dialog is closed.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dialog1.ShowDialog()
    End Sub
End Class
