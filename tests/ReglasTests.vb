' The rules the searches rest on, called as Form1's own handlers call them.
Public Class ReglasTests

    ''' <summary>
    ''' Builds the options object from a tab Tag string, as the form's handlers do: True/False
    ''' fields, the seventh selecting exact order, then the result limit.
    ''' </summary>
    Private Shared Function Opciones(ByVal f As Form1, ByVal tag As String) As Object
        Return Llamar(f, "tag_to_opciones_busqueda", tag)
    End Function

    <Fact>
    Public Sub Palabras_a_consulta_en_cualquier_orden_y_en_orden_exacto()
        Dim f As New Form1()
        ' Any order: extra spaces are dropped and the words are joined by AND.
        Assert.Equal("fe AND y AND obras", Llamar(f, "palabra_to_query", "  fe   y obras ", Opciones(f, "True|True|True|True|True|True|False|50")))
        ' Exact order: the trimmed words become one quoted phrase with proximity ~0.
        Assert.Equal("""fe y obras""~0", Llamar(f, "palabra_to_query", " fe y  obras", Opciones(f, "True|True|True|True|True|True|True|50")))
    End Sub

    <Fact>
    Public Sub Las_opciones_van_y_vuelven_por_el_tag_de_la_pestaña()
        Dim f As New Form1()
        For Each tag In {"True|True|False|True|False|True|False|25", "True|False|True|False|True|False|True|100", "False|"}
            ' Each tag, including the option-less 'False|', converts back to the same string.
            Assert.Equal(tag, Llamar(f, "opciones_busqueda_to_tag", Opciones(f, tag)))
        Next
        ' The start tab's tag is neither True nor False: no options.
        Assert.Equal("False|", Llamar(f, "opciones_busqueda_to_tag", Opciones(f, "0")))
    End Sub

    <Fact>
    Public Sub Resaltado_en_orden_exacto()
        Dim f As New Form1()
        Dim texto = "Él dijo: <strong>el amor de Dios</strong> es grande. Y el Amor de Dios permanece."
        ' With True, the whole text comes back with its own markup kept. With False, that markup
        ' is stripped and the text is framed by '...'.
        Dim entero = CStr(Llamar(f, "fragmento_highlight_exacto", texto, "amor de dios", True))
        Assert.Contains("<strong><font style=""background-color:#66FFFF"">amor de Dios</font></strong>", entero)
        Assert.StartsWith("Él dijo: <strong>el", entero)
        Dim extracto = CStr(Llamar(f, "fragmento_highlight_exacto", texto, "amor  de Dios ", False))
        ' Only the first match is marked: the later 'Amor de Dios' stays plain.
        Assert.Equal("...Él dijo: el <strong><font style=""background-color:#66FFFF"">amor de Dios</font></strong> es grande. Y el Amor de Dios permanece....", extracto)
        ' The reversed phrase has no match, which the method reports as the string 'FALSE'.
        Assert.Equal("FALSE", Llamar(f, "fragmento_highlight_exacto", texto, "Dios de amor", False))
        ' Accents are ignored in the match and kept in the result.
        Assert.Contains(">Oración de fe<", CStr(Llamar(f, "fragmento_highlight_exacto", "La Oración de fe sana.", "oracion de fe", True)))
        ' The last word counts before punctuation and at the end of the text.
        Assert.Contains(">amó Dios al mundo<", CStr(Llamar(f, "fragmento_highlight_exacto", "De tal manera amó Dios al mundo, que dio a su Hijo.", "amo Dios al mundo", True)))
        Assert.Contains(">el amor de Dios<", CStr(Llamar(f, "fragmento_highlight_exacto", "Porque ha hallado el amor de Dios", "el amor de Dios", True)))
    End Sub

    <Fact>
    Public Sub Palabras_relevantes_para_el_orden_exacto()
        Dim f As New Form1()
        Assert.False(CBool(Llamar(f, "analizar_palabra", "de la fe")))
        Assert.False(CBool(Llamar(f, "analizar_palabra", "que de la con fe")))
        Assert.True(CBool(Llamar(f, "analizar_palabra", "amor de Dios")))
        Assert.True(CBool(Llamar(f, "analizar_palabra", "gracia")))
    End Sub

    <Fact>
    Public Sub Comprobacion_de_la_busqueda_y_longitud_de_los_titulos()
        Dim f As New Form1()
        ' Each rejected query gets its own positive code, while 'fe y obras' gets -1.
        Assert.Equal(1, Llamar(f, "comprobar_busqueda", "'a%"))
        Assert.Equal(2, Llamar(f, "comprobar_busqueda", "amor|fe"))
        Assert.Equal(3, Llamar(f, "comprobar_busqueda", "fe"))
        Assert.Equal(-1, Llamar(f, "comprobar_busqueda", "fe y obras"))
        ' Titles of up to 21 characters are kept whole. At 22 characters, the first 20 are kept
        ' and '...' is appended, as in a commentary tab's title.
        Assert.Equal("123456789012345678901", Llamar(f, "analizar_longitud", "123456789012345678901"))
        Assert.Equal("12345678901234567890...", Llamar(f, "analizar_longitud", "1234567890123456789012"))
    End Sub

End Class
