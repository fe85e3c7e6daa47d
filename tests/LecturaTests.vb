''' <summary>
''' Reads chapters the way a reader does, double-clicking tree nodes through AbrirCapitulo, and
''' checks each tab's title, page text and the tab count. A chapter that is already open selects its
''' existing tab. Toolbar buttons 3 and 4 step to the previous or next sibling of the tree's
''' selected node and rewrite the current tab instead of adding one. A tab's close icon sits near
''' its left side, while a click elsewhere on the tab selects it and moves the tree back to that
''' tab's chapter. Button 8 moves focus from the tree into the page.
''' </summary>
Public Class LecturaTests

    <Fact>
    Public Sub Abre_un_capitulo_de_cada_coleccion()
        Dim f = Abrir()
        Dim abiertos = Indices_abiertos()
        Dim pagina = AbrirCapitulo(f, "Libros del Espíritu de Profecía", "EL CAMINO A CRISTO", "La oración")
        ' The number prefix is the chapter's position in its book: 'La oración' is the second
        ' child, as the stepping test shows.
        Assert.Equal("2: EL CAMINO A CRISTO", f.TabControl1.SelectedTab.Text)
        Assert.Contains("diálogo del alma con Dios", pagina)
        Assert.Contains("true|ep|EL CAMINO A CRISTO|1", pagina)

        pagina = AbrirCapitulo(f, "Biblia Reina Valera 1960", "Juan", "Capítulo 3")
        Assert.Equal("Juan 3", f.TabControl1.SelectedTab.Text)
        Assert.Contains("<strong>2 </strong>Porque de tal manera", pagina)

        pagina = AbrirCapitulo(f, "Diccionario Bíblico Adventista", "A", "Abba")
        Assert.Equal("1: A", f.TabControl1.SelectedTab.Text)
        ' The entry text sits in a styled cell, and no '#INDEF#' marker may be left in the page.
        Assert.Contains("bgcolor=""#D9E8F9""><font face =""Calibri"" color=""#284E77"" size=""2"">Palabra aramea", pagina)
        Assert.DoesNotContain("#INDEF#", pagina)

        pagina = AbrirCapitulo(f, "Comentario Bíblico Adventista", "CBA TOMO 1", "Génesis 2")
        ' Long titles are cut by analizar_longitud: 'Comentario Bíblico A' is 20 characters, so
        ' '...' follows.
        Assert.Equal("2: Comentario Bíblico A...", f.TabControl1.SelectedTab.Text)
        Assert.Contains("El huerto del Edén", pagina)
        ' Four chapter tabs plus the start tab.
        Assert.Equal(5, f.TabControl1.TabCount)
        ' Each chapter closes the index it was read from.
        Assert.Equal(abiertos, Indices_abiertos())
        f.Close()
    End Sub

    <Fact>
    Public Sub Capitulo_anterior_y_siguiente_reescriben_la_pestaña()
        Dim f = Abrir()
        AbrirCapitulo(f, "Libros del Espíritu de Profecía", "EL CAMINO A CRISTO", "El amor de Dios hacia el hombre")
        ' On a book's first chapter only next (button 4) is enabled, and on its last chapter only
        ' previous (button 3).
        Assert.False(f.ToolStripButton3.Enabled)
        Assert.True(f.ToolStripButton4.Enabled)
        f.ToolStripButton4.PerformClick()
        Assert.Equal("2: EL CAMINO A CRISTO", f.TabControl1.SelectedTab.Text)
        Assert.True(f.ToolStripButton3.Enabled And f.ToolStripButton4.Enabled)
        f.ToolStripButton4.PerformClick()
        Assert.Equal("3: EL CAMINO A CRISTO", f.TabControl1.SelectedTab.Text)
        Assert.Contains("reflejar gozo y esperanza", Pagina(f))
        Assert.True(f.ToolStripButton3.Enabled)
        Assert.False(f.ToolStripButton4.Enabled)
        f.ToolStripButton3.PerformClick()
        Assert.Contains("diálogo del alma con Dios", Pagina(f))
        ' Stepping rewrote the same tab, so there is still only the start tab and one chapter tab.
        Assert.Equal(2, f.TabControl1.TabCount)
        ' The buttons step from the tree's selection, which a click moves: with no sibling that way they do nothing.
        Assert.True(f.ToolStripButton3.Enabled And f.ToolStripButton4.Enabled)
        Dim libro = f.TreeView1.SelectedNode.Parent
        Dim pestaña = f.TabControl1.SelectedTab
        f.TreeView1.SelectedNode = libro.LastNode
        f.ToolStripButton4.PerformClick()
        f.TreeView1.SelectedNode = libro.FirstNode
        f.ToolStripButton3.PerformClick()
        ' Pressing next on the last chapter and then previous on the first left the tab unchanged:
        ' same object, title and page.
        Assert.Same(pestaña, f.TabControl1.SelectedTab)
        Assert.Equal("2: EL CAMINO A CRISTO", f.TabControl1.SelectedTab.Text)
        Assert.Contains("diálogo del alma con Dios", Pagina(f))
        f.Close()
    End Sub

    <Fact>
    Public Sub El_mismo_capitulo_otra_vez_selecciona_su_pestaña()
        Dim f = Abrir()
        AbrirCapitulo(f, "Diccionario Bíblico Adventista", "A", "Abba")
        AbrirCapitulo(f, "Diccionario Bíblico Adventista", "B", "Betel")
        AbrirCapitulo(f, "Diccionario Bíblico Adventista", "A", "Abba")
        AbrirCapitulo(f, "Libros del Espíritu de Profecía", "LA EDUCACIÓN", "La escuela del hogar")
        AbrirCapitulo(f, "Libros del Espíritu de Profecía", "LA EDUCACIÓN", "La escuela del hogar")
        ' Abba twice and 'La escuela del hogar' twice give only four tabs: start, Abba, Betel and
        ' 'La escuela del hogar'.
        Assert.Equal(4, f.TabControl1.TabCount)
        Assert.Equal("2: LA EDUCACIÓN", f.TabControl1.SelectedTab.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Cerrar_una_pestaña_por_su_icono()
        Dim f = Abrir()
        AbrirCapitulo(f, "Biblia Reina Valera 1960", "Génesis", "Capítulo 2")
        ' A click near the tab's right edge does not close it. The close icon is hit at offset
        ' (15, 9).
        ClickEnPestaña(f, f.TabControl1.GetTabRect(1).Width - 3, 10)
        Assert.Equal(2, f.TabControl1.TabCount)
        ClickEnPestaña(f, 15, 9)
        Assert.Equal(1, f.TabControl1.TabCount)
        Assert.Equal("Inicio", f.TabControl1.SelectedTab.Text)
        ' The start tab has no close icon.
        ClickEnPestaña(f, 15, 9)
        Assert.Equal(1, f.TabControl1.TabCount)
        ' After a close, a new tab and an open one are still selected by their place.
        AbrirCapitulo(f, "Biblia Reina Valera 1960", "Génesis", "Capítulo 1")
        AbrirCapitulo(f, "Biblia Reina Valera 1960", "Génesis", "Capítulo 2")
        f.TabControl1.SelectedIndex = 1
        ClickEnPestaña(f, 15, 9)
        ClickEnPestaña(f, 15, 9)
        AbrirCapitulo(f, "Biblia Reina Valera 1960", "Génesis", "Capítulo 3")
        Assert.Equal("Génesis 3", f.TabControl1.SelectedTab.Text)
        AbrirCapitulo(f, "Biblia Reina Valera 1960", "Génesis", "Capítulo 2")
        Assert.Equal("Génesis 2", f.TabControl1.SelectedTab.Text)
        Assert.Equal(3, f.TabControl1.TabCount)
        ' Home goes back to the start tab.
        f.ToolStripButton1.PerformClick()
        Assert.Equal("Inicio", f.TabControl1.SelectedTab.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Seleccionar_una_pestaña_mueve_el_arbol_a_su_capitulo()
        Dim f = Abrir()
        AbrirCapitulo(f, "Libros del Espíritu de Profecía", "PALABRAS DE VIDA DEL GRAN MAESTRO", "La perla de gran precio")
        AbrirCapitulo(f, "Biblia Reina Valera 1960", "Salmos", "Capítulo 23")
        ' Opening a chapter selects its node in the tree.
        Assert.Equal("Capítulo 23", f.TreeView1.SelectedNode.Text)
        f.TabControl1.SelectedIndex = 1
        ClickEnPestaña(f, f.TabControl1.GetTabRect(1).Width - 3, 10)
        ' Clicking tab 1 away from its icon moves the tree back to that tab's chapter, and the
        ' step buttons follow: the chapter has no next sibling.
        Assert.Equal("La perla de gran precio", f.TreeView1.SelectedNode.Text)
        Assert.True(f.ToolStripButton3.Enabled)
        Assert.False(f.ToolStripButton4.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Buscar_en_la_pestaña_actual_lleva_el_foco_a_la_pagina()
        Dim f = Abrir()
        Assert.False(f.ToolStripButton8.Enabled)
        AbrirCapitulo(f, "Libros del Espíritu de Profecía", "LA EDUCACIÓN", "La fuente y el propósito")
        Assert.True(f.ToolStripButton8.Enabled)
        ' Opening a chapter leaves focus in the tree. Button 8, disabled at start and enabled once
        ' a chapter opens, moves focus to the tab's browser.
        Assert.Same(f.TreeView1, f.SplitContainer1.ActiveControl)
        f.ToolStripButton8.PerformClick()
        Assert.Same(f.TabControl1.SelectedTab.Controls(0), f.SplitContainer1.ActiveControl)
        f.Close()
    End Sub

End Class
