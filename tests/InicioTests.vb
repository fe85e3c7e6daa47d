''' <summary>
''' Checks Form1 right after start-up: the tree's four collection roots, the start tab and its text,
''' the information panel for a book, a chapter or a collection, the toolbar buttons that expand and
''' collapse the whole tree, the options dialog's check-all and check-none buttons, and the about
''' box. Each test opens the form with Abrir, which points its data paths at the test folder, and
''' closes it at the end. Modal windows are read inside ConVentanaModal, which closes them once
''' read, so no test is left blocked on a dialog.
''' </summary>
Public Class InicioTests

    <Fact>
    Public Sub Arranque_muestra_las_cuatro_colecciones_y_la_pagina_de_inicio()
        Dim f = Abrir()
        ' Root order is fixed, and other tests reach roots by index: Nodes(0) EP, Nodes(1) Bible,
        ' Nodes(2) commentary.
        Assert.Equal({"Libros del Espíritu de Profecía", "Biblia Reina Valera 1960", "Comentario Bíblico Adventista", "Diccionario Bíblico Adventista"},
                     f.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.Equal("Inicio", f.TabControl1.SelectedTab.Text)
        Assert.Contains("Biblioteca Cristiana Adventista 2011", f.RichTextBox1.Text)
        Assert.Contains("http://www.biblioteca-web.example", f.RichTextBox1.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Panel_de_informacion_de_un_libro_y_de_una_coleccion()
        Dim f = Abrir()
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "EL CAMINO A CRISTO")
        Assert.Contains("EL CAMINO A CRISTO", f.RichTextBox2.Text)
        Assert.NotNull(f.PictureBox1.Image)
        ' A chapter shows its book.
        f.TreeView1.SelectedNode = f.TreeView1.SelectedNode.Nodes(0)
        Assert.Contains("EL CAMINO A CRISTO", f.RichTextBox2.Text)
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(1)
        Assert.Contains("1.967", f.RichTextBox2.Text)
        Assert.Contains("Reina Valera 1960", f.RichTextBox2.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Expandir_y_contraer_todo()
        Dim f = Abrir()
        Dim libro = f.TreeView1.Nodes(2).Nodes(0)
        ' Button 6 expands every level, so a book under the commentary root opens. Button 5
        ' collapses back to the bare roots.
        f.ToolStripButton6.PerformClick()
        Assert.True(libro.IsExpanded)
        f.ToolStripButton5.PerformClick()
        Assert.False(libro.IsExpanded)
        Assert.False(f.TreeView1.Nodes(2).IsExpanded)
        f.Close()
    End Sub

    <Fact>
    Public Sub Opciones_marca_todos_y_ninguno()
        Dim f = Abrir()
        Dim leido = ConVentanaModal(Sub() f.Opciones.PerformClick(),
                                    Function(v)
                                        Dim d = CType(v, Dialog2)
                                        ' Button1 checks every book and Button2 clears them all.
                                        ' The window is then closed, not confirmed with OK.
                                        d.Button1.PerformClick()
                                        Dim todos = d.CheckedListBox1.CheckedItems.Count = d.CheckedListBox1.Items.Count
                                        d.Button2.PerformClick()
                                        Return todos & "|" & d.CheckedListBox1.CheckedItems.Count
                                    End Function)
        Assert.Equal("True|0", leido)
        f.Close()
    End Sub

    <Fact>
    Public Sub Acerca_de_muestra_el_producto()
        Dim f = Abrir()
        Dim leido = ConVentanaModal(Sub() f.ToolStripButton2.PerformClick(), Function(v) CType(v, AboutBox1).LabelProductName.Text)
        Assert.Equal("Biblioteca Cristiana Adventista 2011", leido)
        f.Close()
    End Sub

End Class
