Imports System.Text.RegularExpressions

Public Class BusquedaTests

    ''' <summary>
    ''' Types the words in the quick search box and clicks its button, then reads the selected tab.
    ''' Pagina asserts that the tab's browser has a document, so this helper only suits searches
    ''' that open or select a results tab.
    ''' </summary>
    Private Shared Function Busqueda_rapida(ByVal f As Form1, ByVal palabras As String) As String
        Busqueda_rapida_sin_pagina(f, palabras)
        Return Pagina(f)
    End Function

    ''' <summary>
    ''' Collections are chosen by substring, so "dba cba" checks DBA and CBA and leaves EP and RV
    ''' unchecked. Combo index 1 asks for exact order and 0 for any order.
    ''' </summary>
    Private Shared Function Busqueda_avanzada(ByVal f As Form1, ByVal palabras As String, ByVal colecciones As String, ByVal orden_exacto As Boolean, ByVal raiz As Boolean) As String
        f.av_TextBox.Text = palabras
        f.av_check_EP.Checked = colecciones.Contains("ep")
        f.av_check_RV.Checked = colecciones.Contains("rv")
        f.av_check_DBA.Checked = colecciones.Contains("dba")
        f.av_check_CBA.Checked = colecciones.Contains("cba")
        f.av_ComboBox.SelectedIndex = If(orden_exacto, 1, 0)
        f.av_check_SEM.Checked = raiz
        f.av_busqueda.PerformClick()
        Return Pagina(f)
    End Function

    ''' <summary>The total of one collection in the summary table, or -1 when it is not there.</summary>
    Private Shared Function Total(ByVal pagina As String, ByVal coleccion As String) As Integer
        ' The collection name goes into the pattern unescaped, which works for the names used
        ' here. The lazy .*? skips any markup after the colon up to the '>' right before the
        ' count, so 'RESULTADOS TOTALES X: <b>3 (mostrando' yields 3.
        Dim m = Regex.Match(pagina, "RESULTADOS TOTALES " & coleccion & ": .*?>(\d+) \(mostrando")
        ' -1 tells a missing row, as for an unchecked collection, apart from a row that reports 0.
        Return If(m.Success, CInt(m.Groups(1).Value), -1)
    End Function

    <Fact>
    Public Sub Busqueda_rapida_muestra_resultados_del_EP_y_la_Biblia()
        Dim f = Abrir()
        Dim abiertos = Indices_abiertos()
        Dim pagina = Busqueda_rapida(f, "amor")
        ' The search closes the indexes it opened.
        Assert.Equal(abiertos, Indices_abiertos())
        ' The tab title is compared exactly, trailing spaces included.
        Assert.Equal("Resultados: amor    ", f.TabControl1.SelectedTab.Text)
        Assert.Equal(3, Total(pagina, "ESPÍRITU DE PROFECÍA"))
        Assert.Equal(2, Total(pagina, "BIBLIA REINA VALERA 1960"))
        ' Quick search reports EP and the Bible only, so the dictionary has no row.
        Assert.Equal(-1, Total(pagina, "DICCIONARIO BÍBLICO ADVENTISTA"))
        Assert.Contains("PALABRAS DE VIDA DEL GRAN MAESTRO", pagina)
        Assert.Contains("Juan", pagina)
        Assert.Contains("<strong><font style=""background-color:#66FFFF"">amor</font></strong>", pagina)
        ' Result element ids begin with the collection and the searched words, separated by '|'.
        Assert.Contains("id=""ep|amor|", pagina)
        ' The same search again, by Enter in the box, selects its tab.
        f.TabControl1.SelectedIndex = 0
        Llamar(f, "busqueda_rapida1_KeyUp", f.busqueda_rapida1, New KeyEventArgs(Keys.Enter))
        ' The count stays at two, so no duplicate results tab was made.
        Assert.Equal(2, f.TabControl1.TabCount)
        Assert.Equal("Resultados: amor    ", f.TabControl1.SelectedTab.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Busqueda_avanzada_por_colecciones_y_resultados_por_coleccion()
        Dim f = Abrir()
        ' Index 4 of the limit list reaches the results tab's Tag as its last '|' field, 10.
        f.av_limit.SelectedIndex = 4
        Dim pagina = Busqueda_avanzada(f, "Dios", "dba cba", False, True)
        Assert.Equal(-1, Total(pagina, "ESPÍRITU DE PROFECÍA"))
        Assert.Equal(3, Total(pagina, "DICCIONARIO BÍBLICO ADVENTISTA"))
        Assert.Equal(6, Total(pagina, "COMENTARIO BÍBLICO ADVENTISTA"))
        ' Dictionary hits carry a 'SIGNIFICADO DE: ' heading.
        Assert.Contains("SIGNIFICADO DE: ", pagina)
        Assert.EndsWith("|10", CStr(f.TabControl1.SelectedTab.Tag))
        f.Close()
    End Sub

    <Fact>
    Public Sub Busqueda_avanzada_en_orden_exacto()
        Dim f = Abrir()
        Assert.Equal(2, Total(Busqueda_avanzada(f, "amor de Dios", "ep", True, True), "ESPÍRITU DE PROFECÍA"))
        ' Exact order depends on word order: the reversed phrase finds 0, while any order finds 3
        ' with the same words.
        Assert.Equal(0, Total(Busqueda_avanzada(f, "Dios de amor", "ep", True, True), "ESPÍRITU DE PROFECÍA"))
        Assert.Equal(3, Total(Busqueda_avanzada(f, "Dios de amor", "ep", False, True), "ESPÍRITU DE PROFECÍA"))
        ' Enter in the words box starts the search too.
        f.av_TextBox.Text = "amor"
        ' The collection checkboxes keep their last state (EP only), so Enter searches EP alone.
        Llamar(f, "av_TextBox_Keydown", f.av_TextBox, New KeyEventArgs(Keys.Enter))
        Assert.Equal(3, Total(Pagina(f), "ESPÍRITU DE PROFECÍA"))
        Assert.Equal("Resultados: amor    ", f.TabControl1.SelectedTab.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Raiz_semantica_busca_en_los_indices_con_y_sin_raiz()
        Dim f = Abrir()
        ' The sample holds "oración" only: its root matches "oraciones", the word itself does not.
        Assert.Equal(2, Total(Busqueda_avanzada(f, "oraciones", "ep rv", False, True), "ESPÍRITU DE PROFECÍA"))
        Dim pagina = Busqueda_avanzada(f, "oraciones", "ep rv", False, False)
        Assert.Equal(0, Total(pagina, "ESPÍRITU DE PROFECÍA"))
        Assert.Equal(0, Total(pagina, "BIBLIA REINA VALERA 1960"))
        ' Without the root, uppercase and unaccented 'ORACION' still matches twice, so case and
        ' accents are folded.
        Assert.Equal(2, Total(Busqueda_avanzada(f, "ORACION", "ep", False, False), "ESPÍRITU DE PROFECÍA"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Los_libros_marcados_en_opciones_quedan_fuera()
        Dim f = Abrir()
        ' A results tab is open while the dialog shows, as a reader has one.
        Busqueda_rapida(f, "amor")
        ' Checking a book and pressing OK in the options dialog excludes it from later searches.
        ConVentanaModal(Sub() f.Opciones.PerformClick(),
                        Function(v)
                            Dim d = CType(v, Dialog2)
                            d.CheckedListBox1.SetItemChecked(d.CheckedListBox1.Items.IndexOf("EL CAMINO A CRISTO"), True)
                            d.OK_Button.PerformClick()
                            Return ""
                        End Function)
        Try
            Dim pagina = Busqueda_rapida(f, "oración")
            ' 'oración' has 2 EP hits with every book included, and one of them is in the excluded
            ' book, so 1 remains.
            Assert.Equal(1, Total(pagina, "ESPÍRITU DE PROFECÍA"))
            Assert.DoesNotContain("EL CAMINO A CRISTO", pagina)
            Assert.Contains("LA EDUCACIÓN", pagina)
        Finally
            ' The check is undone on the default Dialog2 instance so the exclusion does not reach
            ' later tests in the same process.
            Dim lista = Global.BCA2011.My.MyProject.Forms.Dialog2.CheckedListBox1
            lista.SetItemChecked(lista.Items.IndexOf("EL CAMINO A CRISTO"), False)
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Una_busqueda_erronea_avisa_y_no_abre_pestaña()
        Dim f = Abrir()
        For Each palabras In {"fe'", "amor:", "fe", "búsqueda rápida"}
            Dim titulo = ConVentanaModal(Sub() Busqueda_rapida_sin_pagina(f, palabras), Function(v) v.Text)
            ' 'búsqueda rápida' shows no window at all, while each of the other three raises the
            ' error window.
            Assert.Equal(If(palabras = "búsqueda rápida", Nothing, "Error en la búsqueda"), titulo)
        Next
        Assert.Equal("Error en la búsqueda", ConVentanaModal(Sub()
                                                                 ' A one-letter query in the advanced box is rejected
                                                                 ' the same way.
                                                                 f.av_TextBox.Text = "a"
                                                                 f.av_busqueda.PerformClick()
                                                             End Sub, Function(v) v.Text))
        ' Neither the rejected queries nor the silent one opened a tab.
        Assert.Equal(1, f.TabControl1.TabCount)
        ' Exact order with too few relevant words warns, and the search still runs.
        Assert.Equal("Advertencia de búsqueda", ConVentanaModal(Sub() Busqueda_avanzada(f, "de la fe", "ep", True, True), Function(v) v.Text))
        Assert.Equal(2, f.TabControl1.TabCount)
        f.Close()
    End Sub

    ''' <summary>
    ''' Does not read the page, so it also serves searches that are rejected and open no tab.
    ''' </summary>
    Private Shared Sub Busqueda_rapida_sin_pagina(ByVal f As Form1, ByVal palabras As String)
        f.busqueda_rapida1.Text = palabras
        f.BTNbusqueda_rapida.PerformClick()
    End Sub

End Class
