' Rebuilds the program's Lucene indexes on disk, with each button handler rebuilding one
' collection. Each collection goes into two index folders: one analyzed with a Spanish Snowball
' stemmer plus a stop-word list, and one analyzed with MassiveAnalyzer.CIAIAnalyser. Sources are
' Access tables read through ADODB and older Lucene indexes read document by document. Raw text is
' cut at a € end marker, tidied, and flattened into the fields libro, capitulo_num, capitulo and
' texto, with seccion added for one collection. Every writer is opened in CREATE mode and ends
' with ForceMerge(1) and Dispose before a success message, so each click replaces its target
' folders wholesale. The dictionary handler then reads its finished stemmed index back to write a
' book/chapter outline to a text file.
Imports System.IO
Imports Lucene.Net.Documents
Imports Lucene.Net.QueryParsers
Imports Lucene.Net.Search
Imports Lucene.Net.Analysis
Imports Lucene.Net.Analysis.Snowball
Imports Lucene.Net.Index
Imports Lucene.Net.Store
Imports Lucene.Net
Imports Lucene.Net.Util

Public Class Dialog1
    ''' <summary>
    ''' Access database whose libros table Button1 copies row for row; the rows already carry their
    ''' own chapter numbers.
    ''' </summary>
    Dim epPathBase As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\ep.accdb"
    ''' <summary>
    ''' Access database holding the bible table that Button2 queries one book and chapter at a time.
    ''' </summary>
    Dim RV60PathBase As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\rv60.accdb"
    ''' <summary>
    ''' Access database whose libros table Button3 appends after the documents it takes from the
    ''' older index, so its rows land in the same two ep folders.
    ''' </summary>
    Dim ep2PathBase As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\deseado.accdb"

    ''' <summary>
    ''' Folders without the ST suffix are always written through the stemming SnowballAnalyzer, and
    ''' the ST folders through CIAIAnalyser; each handler fills one such pair with the same Document
    ''' objects.
    ''' </summary>
    Dim lucenePath_ep As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\epXdata"
    Dim lucenePath_ep_standard As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\epXdataST"

    ''' <summary>
    ''' Pair written by Button2; searches against rvXdata must use the same Spanish stemming and
    ''' stop words to match the stored stems.
    ''' </summary>
    Dim lucenePath_rv As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\rvXdata"
    Dim lucenePath_rv_standard As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\rvXdataST"
    ''' <summary>
    ''' Button4 writes this stemmed folder and then reopens it, after its writer is disposed, to
    ''' read libro and capitulo back for the outline file.
    ''' </summary>
    Dim lucenePath_dba As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\dbaXdata"
    Dim lucenePath_dba_standard As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\dbaXdataST"
    ''' <summary>
    ''' Pair written only by Button5; it is the one collection whose documents also carry a seccion
    ''' field.
    ''' </summary>
    Dim lucenePath_cba As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\cbaXdata"
    Dim lucenePath_cba_standard As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\cbaXdataST"


    ''' <summary>
    ''' Older indexes that are only read, through IndexReader and by document number. Their stored
    ''' values end in a € marker that the handlers cut off before indexing.
    ''' </summary>
    Dim lucenepath_antigua_ep As String = "C:\Biblioteca Electronica\Debug\IndexSpiritProphe"
    Dim lucenepath_antigua_dba As String = "C:\Biblioteca Electronica\Debug\IndexDictionary"
    Dim lucenepath_antigua_cba As String = "C:\Biblioteca Electronica\Debug\IndexCommentaries"

    Dim ep_xml As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\epXdata\archivo_xml.txt"
    ''' <summary>
    ''' Target of the outline text Button4 builds; a StreamWriter opened on this path overwrites the
    ''' file on every run.
    ''' </summary>
    Dim dba_xml As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\dbaXdata\archivo_xml.txt"

    ''' <summary>
    ''' Setting DialogResult before Close makes ShowDialog return OK to whoever opened the dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same pattern as OK, so ShowDialog returns Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Copies every row of the libros table into the CIAIAnalyser ep index only, one Lucene
    ''' document per row. Unlike the other handlers, capitulo_num is taken straight from the table
    ''' rather than counted while indexing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim db As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        ' The ACE OLEDB 12.0 provider opens the .accdb file. The connection must stay open until
        ' the loop ends because the recordset reads rows through it.
        db.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & epPathBase & ";Persist Security Info=False;;"
        db.Open()

        ' Open without a cursor type gives ADO's default forward-only recordset, which is enough
        ' here since rows are walked once with MoveNext until EOF.
        rs.Open("SELECT * From libros", db)

        Dim lucene_dir As DirectoryInfo
        Dim index_dir As Store.Directory
        Dim writer As IndexWriter
        Dim analyzer As MassiveAnalyzer.CIAIAnalyser

        lucene_dir = New DirectoryInfo(lucenePath_ep_standard)
        ' FSDirectory.Open picks a file-system Directory implementation for the folder; the writer
        ' below decides whether existing content is kept or replaced.
        index_dir = Store.FSDirectory.Open(lucene_dir)

       ' Only the CIAIAnalyser writer is built here, so this handler never touches the stemmed
       ' epXdata folder.
       analyzer= New MassiveAnalyzer.CIAIAnalyser

        ' OpenMode.CREATE deletes any existing index in this folder. Button3
        ' also rebuilds epXdataST (lucenePath_ep_standard), so whichever runs last decides its
        ' contents.
        writer = New IndexWriter(index_dir, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer) With {.OpenMode = OpenMode.CREATE})


        Dim doc As Document


        While (Not rs.EOF)

            doc = New Document()


            ' libro and capitulo are tokenized for full-text search. capitulo_num is indexed as
            ' one untokenized term without norms, so only the exact stored text matches it.
            doc.Add(New Field("libro", rs.Fields("libro").Value, Field.Store.YES, Field.Index.ANALYZED))
            doc.Add(New Field("capitulo_num", rs.Fields("capitulo_num").Value, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
            doc.Add(New Field("capitulo", rs.Fields("capitulo").Value, Field.Store.YES, Field.Index.ANALYZED))
            ' The column Parrafotxt is stored under texto, the body-text field name that every
            ' handler in this class uses.
            doc.Add(New Field("texto", rs.Fields("Parrafotxt").Value, Field.Store.YES, Field.Index.ANALYZED))

            ' AddDocument runs the analyzer over the fields now; the writer buffers documents and
            ' flushes segments by itself until ForceMerge and Dispose below.
            writer.AddDocument(doc)
            ' Advancing the cursor is what lets the loop reach EOF; without it the same row would
            ' be added forever.
            rs.MoveNext()
        End While

        ' ForceMerge merges the segments before Dispose. The new index is only complete on disk once
        ' Dispose returns.
        writer.ForceMerge(1)
        writer.Dispose()
        ' The recordset is closed before the connection it reads through.
        rs.Close()
        db.Close()

        MsgBox("Base de datos Lucene creada correctamente")


    End Sub

    ''' <summary>
    ''' Builds one Lucene document per chapter of the bible table by joining the chapter's verses in
    ''' verse order. Each document is added to both the stemmed rvXdata index and the CIAIAnalyser
    ''' rvXdataST index.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim db As New ADODB.Connection
        Dim rs As New ADODB.Recordset

        ' CursorType 1 is adOpenKeyset. With it, RecordCount reports the real row count tested
        ' below, whereas a forward-only cursor reports -1.
        rs.CursorType = 1
        db.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & RV60PathBase & ";Persist Security Info=False;;"
        db.Open()

        'BOOK INSERTION STARTS

        Dim chapter As Integer = 1

        ' Accumulates the markup of the current chapter's verses; it is cleared after each chapter
        ' is added, so chapters never share text.
        Dim page_text As String = ""

        Dim lucene_dir As DirectoryInfo
        Dim index_dir As Store.Directory
        Dim writer As IndexWriter
        Dim analyzer As SnowballAnalyzer


        lucene_dir = New DirectoryInfo(lucenePath_rv)
        index_dir = Store.FSDirectory.Open(lucene_dir)

        ' Spanish Snowball stemming combined with the STOP_WORDS_RV list; the same analyzer choice
        ' is reused for the stemmed folders of the other collections.
        analyzer = New SnowballAnalyzer(LuceneVersion.LUCENE_48, "Spanish", Palabras_constantes.STOP_WORDS_RV)

        writer = New IndexWriter(index_dir, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer) With {.OpenMode = OpenMode.CREATE})

        'Indexar base en localhost
        'En local host hay que indexar sin stemmer
        Dim lucene_dir2 As DirectoryInfo
        Dim index_dir_localhost As Store.Directory
        Dim writer_localhost As IndexWriter

        ' Second writer over the ST folder, receiving the same documents but analyzing them with
        ' CIAIAnalyser instead of the stemmer.
        lucene_dir2 = New DirectoryInfo(lucenePath_rv_standard)
        index_dir_localhost = Store.FSDirectory.Open(lucene_dir2)

        Dim analyzer_standard As MassiveAnalyzer.CIAIAnalyser
        analyzer_standard = New MassiveAnalyzer.CIAIAnalyser

        writer_localhost = New IndexWriter(index_dir_localhost, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer_standard) With {.OpenMode = OpenMode.CREATE})

        '###############################


        Dim doc As Document

        ' Walks book numbers 1 to 66 and, within each book, chapter numbers upward until the first
        ' chapter that returns no rows. For example, if book 2 has rows for chapters 1 to 40,
        ' chapter 41 is empty and Exit For moves on to book 3.
        For book = 1 To 66
            For chapter = 1 To 5000
                ' State 1 is adStateOpen. An ADO Recordset must be closed before Open is called
                ' again, so the previous chapter's recordset is closed here.
                If (rs.State = 1) Then rs.Close()
                ' The filter is built from the loop counters, and ORDER BY Verse keeps the joined
                ' text in verse order.
                rs.Open("SELECT * From bible WHERE Book =" & book & "AND Chapter =" & chapter & " ORDER BY Verse ASC", db)
                ' The Document is created before the row check but is only added to the writers
                ' when the chapter has rows.
                doc = New Document()
                If rs.RecordCount > 0 Then
                    While (Not rs.EOF)
                        ' Each verse becomes its number inside strong tags, a space, the scripture
                        ' text and CRLF. For example, verse 3 starts with "<strong>3 </strong>"
                        ' followed by its text.
                        page_text += ("<strong>" & rs.Fields("Verse").Value & " </strong>" & rs.Fields("Scripture").Value & vbCrLf)
                        rs.MoveNext()
                    End While

                    ' book and chapter are Integers passed where text is expected, so they are
                    ' stored as their decimal text, e.g. "3", and indexed untokenized for exact
                    ' matching.
                    doc.Add(New Field("libro", book, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
                    doc.Add(New Field("capitulo", chapter, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
                    doc.Add(New Field("texto", page_text, Field.Store.YES, Field.Index.ANALYZED))
                    writer.AddDocument(doc)
                    ' The same Document goes to both writers; each writer analyzes texto with its
                    ' own analyzer, so one chapter yields stemmed terms in one folder and
                    ' CIAIAnalyser terms in the other.
                    writer_localhost.AddDocument(doc)
                    page_text = ""
                Else
                    ' Exit For leaves only the chapter loop, so the next book still starts at
                    ' chapter 1.
                    Exit For
                End If

            Next
        Next
        ' Each writer is merged to one segment and then disposed; a folder's new index is only
        ' complete on disk once its Dispose returns.
        writer.ForceMerge(1)
        writer.Dispose()
        writer_localhost.ForceMerge(1)
        writer_localhost.Dispose()
        ' The last Open inside the loop left the recordset open, so it is closed here before the
        ' connection.
        rs.Close()
        db.Close()
        MsgBox("Base de datos Lucene creada correctamente")
    End Sub

    ''' <summary>
    ''' Rebuilds the ep collection in epXdata (stemmed) and epXdataST (CIAIAnalyser). It takes three
    ''' document ranges from the older index and then every row of the ep2PathBase libros table,
    ''' cleaning titles and body text along the way.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim lucene_dir As DirectoryInfo = New DirectoryInfo(lucenePath_ep)
        Dim index_dir As Store.Directory = Store.FSDirectory.Open(lucene_dir)
        Dim analyzer As SnowballAnalyzer
        Dim writer As IndexWriter

        Dim lucene_dir2 As DirectoryInfo
        Dim index_dir_localhost As Store.Directory
        Dim writer_localhost As IndexWriter

        Dim ReaderDoc As Document


        Dim chapter As New Integer
        Dim book As New Integer
        Dim chapter_text As String = ""
        Dim book_text As String = ""
        ' actual_book holds the previous document's book title; comparing it to book_text is what
        ' drives chapter_counter.
        Dim actual_book As String = ""
        Dim chapter_counter As Integer = 1

        '********************************************************

        analyzer = New SnowballAnalyzer(LuceneVersion.LUCENE_48, "Spanish", Palabras_constantes.STOP_WORDS_RV)
        ' CREATE mode wipes epXdata here. Its ST twin is wiped by the second writer below, so both
        ' folders end up holding only what this run adds.
        writer = New IndexWriter(index_dir, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer) With {.OpenMode = OpenMode.CREATE})


        lucene_dir2 = New DirectoryInfo(lucenePath_ep_standard)
        index_dir_localhost = Store.FSDirectory.Open(lucene_dir2)

        Dim analyzer_standard As MassiveAnalyzer.CIAIAnalyser
        analyzer_standard = New MassiveAnalyzer.CIAIAnalyser

        writer_localhost = New IndexWriter(index_dir_localhost, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer_standard) With {.OpenMode = OpenMode.CREATE})

        Dim lucene_index As DirectoryInfo = New DirectoryInfo(lucenepath_antigua_ep)
        Dim index_dir2 As Store.Directory = Store.FSDirectory.Open(lucene_index)


        ' The source index is read by document number, so the ranges below are positions in this
        ' index.
        Dim ir As Lucene.Net.Index.IndexReader = Lucene.Net.Index.IndexReader.Open(index_dir2)

        ' First range of source documents. Numbers 2143 to 2211 and 4352 to 4420, which fall
        ' between the ranges, are not read.
        For doc = 0 To 2142

            ' Fields are visited in stored order. CAPITULO and LIBRO assign variables declared
            ' outside the loop, so a document lacking either field keeps the previous document's
            ' value.
            ReaderDoc = ir.Document(doc)

            ' Declared inside the loop, so the body text starts empty for each source document.
            Dim textToWrite As String = ""

            For Each objField In ReaderDoc.Fields


                ' Chapter title cleanup, step by step: cut at the € marker, drop any footnote from
                ' its first '<' on, fix two specific malformed titles, cut at '*', collapse
                ' whitespace, trim one space at each end, then normalize "1º" and quotes. Because
                ' IndexOf returns -1 without the marker and Substring(0, -1) throws, every
                ' CAPITULO value must contain €.
                If objField.name = "CAPITULO" Then
                    'capitulo
                    chapter_text = objField.GetStringValue()
                    'En el texto aparece siempre este carecter al final 
                    chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("€"))
                    ' The test looks for the full footnote tag, but the cut happens at the first
                    ' '<' anywhere in the title.
                    If chapter_text.IndexOf("<footnote>") > -1 Then
                        chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("<"))
                    End If
                    ' Exact-match corrections run before whitespace cleanup, so each literal must
                    ' equal the raw text character for character.
                    If chapter_text = "197 de enero ¿DONDE INVERTIREMOS?" Then
                        chapter_text = "7 de enero ¿DONDE INVERTIREMOS?"
                    End If

                    ' Everything from the first asterisk on is dropped, e.g. " 3 de enero  X* n"
                    ' becomes " 3 de enero  X" before whitespace cleanup turns it into "3 de enero
                    ' X".
                    If chapter_text.IndexOf("*") > -1 Then
                        chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("*"))
                    End If
                    If chapter_text = "31 de enero HERENCIA INMORTAL31 de enero HERENCIA INMORTAL" Then
                        chapter_text = "31 de enero HERENCIA INMORTAL"
                    End If
                    ' The pattern \s{2,} replaces any run of two or more whitespace characters,
                    ' tabs and line breaks included, with one space; for example, a space, tab,
                    ' CRLF and space in a row become a single space.
                    chapter_text = System.Text.RegularExpressions.Regex.Replace(chapter_text, "\s{2,}", " ")
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    ' After the regex, at most one space can lead or trail, so removing one
                    ' character from each end fully trims the title.
                    If (chapter_text.IndexOf(" ") = 0) Then
                        chapter_text = chapter_text.Substring(1)
                    End If
                    If (chapter_text.LastIndexOf(" ") = chapter_text.Length - 1) Then
                        chapter_text = chapter_text.Substring(0, chapter_text.LastIndexOf(" "))
                    End If
                    ' "1º" becomes "1", and every double quote becomes the &quot; entity, so the
                    ' stored title holds no raw quote character.
                    chapter_text = chapter_text.Replace("1º", "1")
                    chapter_text = chapter_text.Replace("""", "&quot;")

                ElseIf objField.name = "LIBRO" Then
                    'book_name
                    book_text = objField.GetStringValue()
                    'En el texto aparece siempre este carecter al final 
                    book_text = book_text.Substring(0, book_text.IndexOf("€"))
                    ' Raw LIBRO values join the title and subtitle with no separator. These exact
                    ' comparisons include the trailing space that precedes the € marker, so they
                    ' must run before the trim below; each known value is mapped to a clean title.
                    If book_text = "CONSEJOS PARA LOS MAESTROSPADRES Y ALUMNOSacerca de laEDUCACIÓN CRISTIANA " Then
                        book_text = "CONSEJOS PARA LOS MAESTROS, PADRES Y ALUMNOS ACERCA DE LA EDUCACIÓN CRISTIANA"
                    End If
                    If book_text = "CONSEJOS SOBRE LA SALUDe Instrucciones para los Obreros Médicos Misioneros " Then
                        book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS"
                    End If
                    If book_text = "EL MINISTERIO DE LA BONDADInstrucciones para la Obra de Asistencia Social " Then
                        book_text = "EL MINISTERIO DE LA BONDAD"
                    End If
                    If book_text = "EVENTOS DE LOS ÚLTIMOS DÍASEnfrentando la Crisis Final de la Tierra " Then
                        book_text = "EVENTOS DE LOS ÚLTIMOS DÍAS"
                    End If
                    If book_text = "LOS HECHOS DE LOS APÓSTOLESen la proclamación del Evangelio de Jesucristo " Then
                        book_text = "LOS HECHOS DE LOS APÓSTOLES"
                    End If
                    If book_text = "MENTE, CARÁCTER Y PERSONALIDAD TOMO 2Pautas para la salud mental y espiritual " Then
                        book_text = "MENTE, CARÁCTER Y PERSONALIDAD TOMO 2"
                    End If
                    ' Matched by containment rather than equality, so any value containing this
                    ' prefix becomes the same title, whatever follows.
                    If book_text.IndexOf("UN LLAMADO AL EVANGELISMO M") <> -1 Then
                        book_text = "UN LLAMADO AL EVANGELISMO MÉDICO"
                    End If
                    
                    ' Only one leading and one trailing space are removed; book titles never pass
                    ' through the whitespace regex used for chapters.
                    If (book_text.IndexOf(" ") = 0) Then
                        book_text = book_text.Substring(1)
                    End If
                    If (book_text.LastIndexOf(" ") = book_text.Length - 1) Then
                        book_text = book_text.Substring(0, book_text.LastIndexOf(" "))
                    End If

                ElseIf objField.name = "Autor" Then


                ElseIf objField.name = "SUBCAPITULO" Then
                    'Subcapitulo
                    textToWrite += "<strong>" & objField.GetStringValue().Substring(0, objField.GetStringValue().IndexOf("€")) & "</strong>" & vbCrLf & vbCrLf

                ElseIf objField.name = "PARRAFO" Then
                  
                    ' Paragraphs are appended in field order, each followed by a blank line.
                    ' Subheadings are appended the same way inside strong tags, so texto keeps the
                    ' source's heading and paragraph sequence.
                    textToWrite += objField.GetStringValue().Substring(0, objField.GetStringValue().IndexOf("€")) & vbCrLf & vbCrLf
                End If

            Next

            ' Numbering restarts at 1 whenever the book changes, comparing only against the
            ' previous document. For example, books A, A, A, B, A get 1, 2, 3, 1, 1.
            If book_text = actual_book Then
                chapter_counter += 1
            Else
                chapter_counter = 1
            End If
            actual_book = book_text

            ' Citation tags become quotes and doubled quotes then collapse: "<cita>x</cita>"
            ' becomes ""x"" and then "x". Footnote tags become inline text, e.g.
            ' <footnote>y</footnote> becomes " (Nota: y)".
            textToWrite = textToWrite.Replace("<cita>", """")
            textToWrite = textToWrite.Replace("</cita>", """")
            textToWrite = textToWrite.Replace("""""", """")
            textToWrite = textToWrite.Replace("<footnote>", " (Nota: ")
            textToWrite = textToWrite.Replace("</footnote>", ")")

            Dim m_document2 As New Document

            ' Content override for one book: its chapter titled Abstinencia total gets a fixed
            ' paragraph as texto. Any chapter whose title contains the opening words of that
            ' paragraph gets empty texto.
            If book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS" And chapter_text = "Abstinencia total" Then
                textToWrite = "Cuando se presente la temperancia como una parte del Evangelio, muchos comprenderán su necesidad de reforma. Verán el mal producido por los licores intoxicantes, y comprenderán que la abstinencia total es la única plataforma sobre la que el pueblo de Dios puede estar con buena conciencia. A medida que se imparta esta instrucción, la gente se interesará en otros aspectos del estudio de la Biblia.­ Testimonies for the Church, tomo 7, pág. 75 (1902)."
            ElseIf book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS" And chapter_text.IndexOf("Cuando se presente la temperancia como una parte del Evangelio, muchos comprenderán") <> -1 Then
                textToWrite = ""
            End If

            ' Same four fields as every other collection; capitulo_num is the computed counter
            ' converted to text, so a book's chapters read 1, 2, 3 in the order they were added.
            m_document2.Add(New Field("libro", book_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("capitulo_num", chapter_counter, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
            m_document2.Add(New Field("capitulo", chapter_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("texto", textToWrite, Field.Store.YES, Field.Index.ANALYZED))

            ' The one Document is added to both open writers, each applying its own analyzer.
            writer.AddDocument(m_document2)
            writer_localhost.AddDocument(m_document2)

        Next

        ' Before the next range, the counter restarts at 1 and actual_book is cleared. The first
        ' document of the next range therefore starts at 1 even if it continues the previous
        ' range's book, and no title carries over.
        chapter_counter = 0
        book_text = ""
        chapter_text = ""
        chapter_counter = 1
        actual_book = ""


        ' Second range, processed with the same cleanup as the first; a change to any rule has to
        ' be made in all three copies to keep the ranges consistent.
        For doc = 2212 To 4351
            ReaderDoc = ir.Document(doc)
            Dim textToWrite As String = ""
            For Each objField In ReaderDoc.Fields


                ' Same chapter-title rules as the first range, including the two exact-match
                ' corrections and the € precondition.
                If objField.name = "CAPITULO" Then
                    'capitulo
                    chapter_text = objField.GetStringValue()
                    'En el texto aparece siempre este carecter al final 
                    chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("€"))
                    If chapter_text.IndexOf("<footnote>") > -1 Then
                        chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("<"))
                    End If
                    If chapter_text = "197 de enero ¿DONDE INVERTIREMOS?" Then
                        chapter_text = "7 de enero ¿DONDE INVERTIREMOS?"
                    End If

                    If chapter_text.IndexOf("*") > -1 Then
                        chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("*"))
                    End If
                    If chapter_text = "31 de enero HERENCIA INMORTAL31 de enero HERENCIA INMORTAL" Then
                        chapter_text = "31 de enero HERENCIA INMORTAL"
                    End If
                    chapter_text = System.Text.RegularExpressions.Regex.Replace(chapter_text, "\s{2,}", " ")
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf(" ") = 0) Then
                        chapter_text = chapter_text.Substring(1)
                    End If
                    If (chapter_text.LastIndexOf(" ") = chapter_text.Length - 1) Then
                        chapter_text = chapter_text.Substring(0, chapter_text.LastIndexOf(" "))
                    End If
                    chapter_text = chapter_text.Replace("1º", "1")
                    chapter_text = chapter_text.Replace("""", "&quot;")


                ElseIf objField.name = "LIBRO" Then
                    'book_name
                    book_text = objField.GetStringValue()
                    'En el texto aparece siempre este carecter al final 
                    book_text = book_text.Substring(0, book_text.IndexOf("€"))
                    If book_text = "CONSEJOS PARA LOS MAESTROSPADRES Y ALUMNOSacerca de laEDUCACIÓN CRISTIANA " Then
                        book_text = "CONSEJOS PARA LOS MAESTROS, PADRES Y ALUMNOS ACERCA DE LA EDUCACIÓN CRISTIANA"
                    End If
                    If book_text = "CONSEJOS SOBRE LA SALUDe Instrucciones para los Obreros Médicos Misioneros " Then
                        book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS"
                    End If
                    If book_text = "EL MINISTERIO DE LA BONDADInstrucciones para la Obra de Asistencia Social " Then
                        book_text = "EL MINISTERIO DE LA BONDAD"
                    End If
                    If book_text = "EVENTOS DE LOS ÚLTIMOS DÍASEnfrentando la Crisis Final de la Tierra " Then
                        book_text = "EVENTOS DE LOS ÚLTIMOS DÍAS"
                    End If
                    If book_text = "LOS HECHOS DE LOS APÓSTOLESen la proclamación del Evangelio de Jesucristo " Then
                        book_text = "LOS HECHOS DE LOS APÓSTOLES"
                    End If
                    If book_text = "MENTE, CARÁCTER Y PERSONALIDAD TOMO 2Pautas para la salud mental y espiritual " Then
                        book_text = "MENTE, CARÁCTER Y PERSONALIDAD TOMO 2"
                    End If
                    If book_text.IndexOf("UN LLAMADO AL EVANGELISMO M") <> -1 Then
                        book_text = "UN LLAMADO AL EVANGELISMO MÉDICO"
                    End If

                    If (book_text.IndexOf(" ") = 0) Then
                        book_text = book_text.Substring(1)
                    End If
                    If (book_text.LastIndexOf(" ") = book_text.Length - 1) Then
                        book_text = book_text.Substring(0, book_text.LastIndexOf(" "))
                    End If
                ElseIf objField.name = "Autor" Then


                ElseIf objField.name = "SUBCAPITULO" Then
                    'Subcapitulo
                    textToWrite += "<strong>" & objField.GetStringValue().Substring(0, objField.GetStringValue().IndexOf("€")) & "</strong>" & vbCrLf & vbCrLf

                ElseIf objField.name = "PARRAFO" Then
                    textToWrite += objField.GetStringValue().Substring(0, objField.GetStringValue().IndexOf("€")) & vbCrLf & vbCrLf
                End If

            Next


            ' With actual_book cleared before this range, its first document always gets
            ' capitulo_num 1.
            If book_text = actual_book Then
                chapter_counter += 1
            Else
                chapter_counter = 1
            End If
            actual_book = book_text

            textToWrite = textToWrite.Replace("<cita>", """")
            textToWrite = textToWrite.Replace("</cita>", """")
            textToWrite = textToWrite.Replace("""""", """")
            textToWrite = textToWrite.Replace("<footnote>", " (Nota: ")
            textToWrite = textToWrite.Replace("</footnote>", ")")

            Dim m_document2 As New Document

            ' The override is repeated in every range because the book it targets could come from
            ' any of them.
            If book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS" And chapter_text = "Abstinencia total" Then
                textToWrite = "Cuando se presente la temperancia como una parte del Evangelio, muchos comprenderán su necesidad de reforma. Verán el mal producido por los licores intoxicantes, y comprenderán que la abstinencia total es la única plataforma sobre la que el pueblo de Dios puede estar con buena conciencia. A medida que se imparta esta instrucción, la gente se interesará en otros aspectos del estudio de la Biblia.­ Testimonies for the Church, tomo 7, pág. 75 (1902)."
            ElseIf book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS" And chapter_text.IndexOf("Cuando se presente la temperancia como una parte del Evangelio, muchos comprenderán") <> -1 Then
                textToWrite = ""
            End If

            m_document2.Add(New Field("libro", book_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("capitulo_num", chapter_counter, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
            m_document2.Add(New Field("capitulo", chapter_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("texto", textToWrite, Field.Store.YES, Field.Index.ANALYZED))

            writer.AddDocument(m_document2)
            writer_localhost.AddDocument(m_document2)

        Next

        ' Reset again so the third range numbers its books from 1, independently of the second.
        chapter_counter = 0
        book_text = ""
        chapter_text = ""
        chapter_counter = 1
        actual_book = ""

        ' Third and last range taken from the older index.
        For doc = 4421 To 7154
            ReaderDoc = ir.Document(doc)
            Dim textToWrite As String = ""
            For Each objField In ReaderDoc.Fields


                ' Same chapter-title rules as the first two ranges.
                If objField.name = "CAPITULO" Then
                    'capitulo
                    chapter_text = objField.GetStringValue()
                    'En el texto aparece siempre este carecter al final 
                    chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("€"))
                    If chapter_text.IndexOf("<footnote>") > -1 Then
                        chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("<"))
                    End If
                    If chapter_text = "197 de enero ¿DONDE INVERTIREMOS?" Then
                        chapter_text = "7 de enero ¿DONDE INVERTIREMOS?"
                    End If

                    If chapter_text.IndexOf("*") > -1 Then
                        chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("*"))
                    End If
                    If chapter_text = "31 de enero HERENCIA INMORTAL31 de enero HERENCIA INMORTAL" Then
                        chapter_text = "31 de enero HERENCIA INMORTAL"
                    End If
                    chapter_text = System.Text.RegularExpressions.Regex.Replace(chapter_text, "\s{2,}", " ")
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf(" ") = 0) Then
                        chapter_text = chapter_text.Substring(1)
                    End If
                    If (chapter_text.LastIndexOf(" ") = chapter_text.Length - 1) Then
                        chapter_text = chapter_text.Substring(0, chapter_text.LastIndexOf(" "))
                    End If
                    chapter_text = chapter_text.Replace("1º", "1")
                    chapter_text = chapter_text.Replace("""", "&quot;")


                ElseIf objField.name = "LIBRO" Then
                    'book_name
                    book_text = objField.GetStringValue()
                    'En el texto aparece siempre este carecter al final 
                    book_text = book_text.Substring(0, book_text.IndexOf("€"))
                    If book_text = "CONSEJOS PARA LOS MAESTROSPADRES Y ALUMNOSacerca de laEDUCACIÓN CRISTIANA " Then
                        book_text = "CONSEJOS PARA LOS MAESTROS, PADRES Y ALUMNOS ACERCA DE LA EDUCACIÓN CRISTIANA"
                    End If
                    If book_text = "CONSEJOS SOBRE LA SALUDe Instrucciones para los Obreros Médicos Misioneros " Then
                        book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS"
                    End If
                    If book_text = "EL MINISTERIO DE LA BONDADInstrucciones para la Obra de Asistencia Social " Then
                        book_text = "EL MINISTERIO DE LA BONDAD"
                    End If
                    If book_text = "EVENTOS DE LOS ÚLTIMOS DÍASEnfrentando la Crisis Final de la Tierra " Then
                        book_text = "EVENTOS DE LOS ÚLTIMOS DÍAS"
                    End If
                    If book_text = "LOS HECHOS DE LOS APÓSTOLESen la proclamación del Evangelio de Jesucristo " Then
                        book_text = "LOS HECHOS DE LOS APÓSTOLES"
                    End If
                    If book_text = "MENTE, CARÁCTER Y PERSONALIDAD TOMO 2Pautas para la salud mental y espiritual " Then
                        book_text = "MENTE, CARÁCTER Y PERSONALIDAD TOMO 2"
                    End If
                    If book_text.IndexOf("UN LLAMADO AL EVANGELISMO M") <> -1 Then
                        book_text = "UN LLAMADO AL EVANGELISMO MÉDICO"
                    End If

                    If (book_text.IndexOf(" ") = 0) Then
                        book_text = book_text.Substring(1)
                    End If
                    If (book_text.LastIndexOf(" ") = book_text.Length - 1) Then
                        book_text = book_text.Substring(0, book_text.LastIndexOf(" "))
                    End If
                ElseIf objField.name = "Autor" Then


                ElseIf objField.name = "SUBCAPITULO" Then
                    'Subcapitulo
                    textToWrite += "<strong>" & objField.GetStringValue().Substring(0, objField.GetStringValue().IndexOf("€")) & "</strong>" & vbCrLf & vbCrLf

                ElseIf objField.name = "PARRAFO" Then
                    textToWrite += objField.GetStringValue().Substring(0, objField.GetStringValue().IndexOf("€")) & vbCrLf & vbCrLf
                End If

            Next


            ' Same restart-on-new-book numbering, e.g. A, A, B give 1, 2, 1.
            If book_text = actual_book Then
                chapter_counter += 1
            Else
                chapter_counter = 1
            End If
            actual_book = book_text

            textToWrite = textToWrite.Replace("<cita>", """")
            textToWrite = textToWrite.Replace("</cita>", """")
            textToWrite = textToWrite.Replace("""""", """")
            textToWrite = textToWrite.Replace("<footnote>", " (Nota: ")
            textToWrite = textToWrite.Replace("</footnote>", ")")

            Dim m_document2 As New Document

            If book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS" And chapter_text = "Abstinencia total" Then
                textToWrite = "Cuando se presente la temperancia como una parte del Evangelio, muchos comprenderán su necesidad de reforma. Verán el mal producido por los licores intoxicantes, y comprenderán que la abstinencia total es la única plataforma sobre la que el pueblo de Dios puede estar con buena conciencia. A medida que se imparta esta instrucción, la gente se interesará en otros aspectos del estudio de la Biblia.­ Testimonies for the Church, tomo 7, pág. 75 (1902)."
            ElseIf book_text = "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS" And chapter_text.IndexOf("Cuando se presente la temperancia como una parte del Evangelio, muchos comprenderán") <> -1 Then
                textToWrite = ""
            End If

            m_document2.Add(New Field("libro", book_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("capitulo_num", chapter_counter, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
            m_document2.Add(New Field("capitulo", chapter_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("texto", textToWrite, Field.Store.YES, Field.Index.ANALYZED))

            writer.AddDocument(m_document2)
            writer_localhost.AddDocument(m_document2)

        Next

        ' Cleared once more so numbering for the Access rows below starts fresh.
        chapter_counter = 0
        book_text = ""
        chapter_text = ""
        chapter_counter = 1
        actual_book = ""

        ' After the three index ranges, rows from the ep2PathBase libros table are appended to the
        ' same two open writers.
        Dim db As New ADODB.Connection

        Dim rs As New ADODB.Recordset

        db.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & ep2PathBase & ";Persist Security Info=False;;"
        db.Open()
        ' ORDER BY id fixes the row order that the counter depends on, since numbering only
        ' continues while consecutive rows share a book.
        rs.Open("SELECT * From libros ORDER BY id", db)

        Dim paragraph_text As String
        
        While (Not rs.EOF)

            paragraph_text = ""
            book_text = rs.Fields("libro").Value
            chapter_text = rs.Fields("capitulo").Value
            paragraph_text = rs.Fields("Parrafotxt").Value
            ' For one book, except its chapter named PREGUNTAS PARA MEDITAR, every line break is
            ' doubled. Paragraphs are then separated by a blank line, like the CRLF CRLF joins
            ' used for text taken from the old index.
            If book_text = "CRISTO EN SU SANTUARIO" And chapter_text <> "PREGUNTAS PARA MEDITAR" Then
                paragraph_text = paragraph_text.Replace(vbCrLf, vbCrLf & vbCrLf)
            End If

            ' actual_book was cleared after the third range, so the first row starts at 1, and
            ' later rows count up while the book stays the same.
            If (book_text = actual_book) Then
                chapter_counter = chapter_counter + 1
            Else
                chapter_counter = 1
            End If

            actual_book = book_text

            ' The fields mirror the index-derived documents, so rows from both sources are
            ' searched and stored the same way.
            Dim m_document3 As New Document

            m_document3.Add(New Field("libro", book_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document3.Add(New Field("capitulo_num", chapter_counter, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
            m_document3.Add(New Field("capitulo", chapter_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document3.Add(New Field("texto", paragraph_text, Field.Store.YES, Field.Index.ANALYZED))

            ' These rows bypass the title cleanup and tag replacements, so they are indexed
            ' exactly as the table holds them apart from the line-break doubling.
            writer.AddDocument(m_document3)
            writer_localhost.AddDocument(m_document3)

            rs.MoveNext()

        End While

        ' Merging waits until all four sources are added, so each folder ends as a single segment
        ' holding the whole collection.
        writer.ForceMerge(1)
        writer_localhost.ForceMerge(1)

        writer.Dispose()
        writer_localhost.Dispose()
        rs.Close()
        db.Close()

        MsgBox("Base de datos creada correctamente")

    End Sub

    ''' <summary>
    ''' Rebuilds the dictionary collection from the older dictionary index into dbaXdata and
    ''' dbaXdataST. The first four documents form an introduction under one fixed title; the rest
    ''' are entries grouped by letter title. Afterwards it writes an outline of dbaXdata's books and
    ''' chapters to dba_xml.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim lucene_dir As DirectoryInfo = New DirectoryInfo(lucenePath_dba)
        Dim index_dir As Store.Directory = Store.FSDirectory.Open(lucene_dir)
        Dim analyzer As SnowballAnalyzer
        Dim writer As IndexWriter

        Dim lucene_dir2 As DirectoryInfo
        Dim index_dir_localhost As Store.Directory
        Dim writer_localhost As IndexWriter

        Dim ReaderDoc As Document

        Dim chapter As New Integer
        Dim book As New Integer
        Dim chapter_text As String = ""
        Dim book_text As String = ""
        Dim page_text As String = ""
        Dim actual_book As String = ""
        Dim chapter_counter As Integer = 1

        '********************************************************

        analyzer = New SnowballAnalyzer(LuceneVersion.LUCENE_48, "Spanish", Palabras_constantes.STOP_WORDS_RV)
        ' Both dba folders are recreated by this handler alone; the outline below is read from the
        ' stemmed one.
        writer = New IndexWriter(index_dir, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer) With {.OpenMode = OpenMode.CREATE})

        lucene_dir2 = New DirectoryInfo(lucenePath_dba_standard)
        index_dir_localhost = Store.FSDirectory.Open(lucene_dir2)

        Dim analyzer_standard As MassiveAnalyzer.CIAIAnalyser
        analyzer_standard = New MassiveAnalyzer.CIAIAnalyser

        writer_localhost = New IndexWriter(index_dir_localhost, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer_standard) With {.OpenMode = OpenMode.CREATE})

        Dim lucene_index As DirectoryInfo = New DirectoryInfo(lucenepath_antigua_dba)
        Dim index_dir2 As Store.Directory = Store.FSDirectory.Open(lucene_index)


        Dim ir As Lucene.Net.Index.IndexReader = Lucene.Net.Index.IndexReader.Open(index_dir2)

        ' Documents 0 to 3 form the introduction: their LIBRO field content is ignored and
        ' replaced by one fixed title.
        For doc = 0 To 3

            ReaderDoc = ir.Document(doc)

            Dim textToWrite As String = ""

            For Each objField In ReaderDoc.Fields


                ' Same chapter-title cleanup as the ep collection, minus the title-specific
                ' corrections; a CAPITULO value without € would make Substring throw.
                If objField.name = "CAPITULO" Then
                    'capitulo
                    chapter_text = objField.GetStringValue()
                    'En el texto aparece siempre este carecter al final 
                    chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("€"))
                    If chapter_text.IndexOf("<footnote>") > -1 Then
                        chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("<"))
                    End If
                    ' Cut at the first asterisk, as for ep chapter titles.
                    If chapter_text.IndexOf("*") > -1 Then
                        chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("*"))
                    End If
                    ' Whitespace runs collapse to one space before the single-space trims below.
                    chapter_text = System.Text.RegularExpressions.Regex.Replace(chapter_text, "\s{2,}", " ")
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf(" ") = 0) Then
                        chapter_text = chapter_text.Substring(1)
                    End If
                    If (chapter_text.LastIndexOf(" ") = chapter_text.Length - 1) Then
                        chapter_text = chapter_text.Substring(0, chapter_text.LastIndexOf(" "))
                    End If
                    chapter_text = chapter_text.Replace("1º", "1")
                    chapter_text = chapter_text.Replace("""", "&quot;")


                ElseIf objField.name = "LIBRO" Then
                    'book_name
                    book_text = "Introducción e instrucciones de uso"
                ElseIf objField.name = "SUBCAPITULO" Or objField.name = "TEMA" Then
                    'Subcapitulo
                    page_text = objField.GetStringValue()
                    ' Replacing a tab with a space keeps the string length, so the € index found
                    ' in page_text cuts the original value at the same place. The subheading gets
                    ' a leading CRLF and a blank line after it.
                    page_text = page_text.Replace(vbTab, " ")
                    textToWrite += vbCrLf & "<strong>" & objField.GetStringValue().Substring(0, page_text.IndexOf("€")) & "</strong>" & vbCrLf & vbCrLf
                    page_text = ""

                ElseIf objField.name = "PARRAFO" Then
                    ' Tabs become spaces and whitespace runs collapse before the paragraph is cut
                    ' at € and followed by a blank line.
                    page_text = objField.GetStringValue()
                    page_text = page_text.Replace(vbTab, " ")
                    page_text = System.Text.RegularExpressions.Regex.Replace(page_text, "\s{2,}", " ")
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If

                    ' Only whitespace was changed above, so the € marker is still present; a
                    ' PARRAFO value without it would make Substring(0, -1) throw.
                    textToWrite += page_text.Substring(0, page_text.IndexOf("€")) & vbCrLf & vbCrLf
                    page_text = ""
                End If

            Next


            ' Once the fixed title is set, all four introductory documents share it and number 1,
            ' 2, 3, 4.
            If book_text = actual_book Then
                chapter_counter += 1
            Else
                chapter_counter = 1
            End If
            actual_book = book_text

            ' Same citation and footnote rewriting as the ep collection.
            textToWrite = textToWrite.Replace("<cita>", """")
            textToWrite = textToWrite.Replace("</cita>", """")
            textToWrite = textToWrite.Replace("""""", """")
            textToWrite = textToWrite.Replace("<footnote>", " (Nota: ")
            textToWrite = textToWrite.Replace("</footnote>", ")")

            Dim m_document2 As New Document

            m_document2.Add(New Field("libro", book_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("capitulo_num", chapter_counter, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
            m_document2.Add(New Field("capitulo", chapter_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("texto", textToWrite, Field.Store.YES, Field.Index.ANALYZED))

            writer.AddDocument(m_document2)
            writer_localhost.AddDocument(m_document2)

        Next

        ' Reset before the entries, so the first letter group starts at 1.
        chapter_counter = 0
        book_text = ""
        chapter_text = ""
        chapter_counter = 1
        actual_book = ""


        ' The remaining documents run up to NumDocs - 1. Entries are grouped under the most recent
        ' DICLetterTitle, so a document without that field stays in the previous letter's group.
        For doc = 4 To ir.NumDocs - 1
            ReaderDoc = ir.Document(doc)
            Dim textToWrite As String = ""
            For Each objField In ReaderDoc.Fields


                If objField.name = "DICLetterTitle" Then
                    ' The letter title is cut at € and trimmed of one space at each end, with no
                    ' whitespace regex applied.
                    book_text = objField.GetStringValue()
                    book_text = book_text.Substring(0, book_text.IndexOf("€"))
                    If (book_text.IndexOf(" ") = 0) Then
                        book_text = book_text.Substring(1)
                    End If
                    If (book_text.LastIndexOf(" ") = book_text.Length - 1) Then
                        book_text = book_text.Substring(0, book_text.LastIndexOf(" "))
                    End If

                ElseIf objField.name = "DICTitleDefinition" Then
                    ' The entry headword becomes capitulo and gets the same whitespace collapse
                    ' and trimming as chapter titles.
                    chapter_text = objField.GetStringValue()
                    chapter_text = chapter_text.Substring(0, chapter_text.IndexOf("€"))
                    chapter_text = System.Text.RegularExpressions.Regex.Replace(chapter_text, "\s{2,}", " ")
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf("   ") <> -1) Then
                        chapter_text = chapter_text.Replace("  ", " ")
                    End If
                    If (chapter_text.IndexOf(" ") = 0) Then
                        chapter_text = chapter_text.Substring(1)
                    End If
                    If (chapter_text.LastIndexOf(" ") = chapter_text.Length - 1) Then
                        chapter_text = chapter_text.Substring(0, chapter_text.LastIndexOf(" "))
                    End If
                    ' Quotes become &quot; because the title is written inside a quoted Name
                    ' attribute in the outline below.
                    chapter_text = chapter_text.Replace("""", "&quot;")
                ElseIf objField.name = "DICSUBTitleDefinition" Then
                    'Subcapitulo
                    page_text = objField.GetStringValue()
                    ' Sub-definition titles are wrapped in the literal markers #INDEF# and
                    ' #OUTDEF# rather than strong tags, which keeps them distinguishable from
                    ' DICTList headings inside texto.
                    page_text = page_text.Replace(vbTab, " ")
                    ' Same reasoning as in the other subtitle branches: the tab replacement does
                    ' not change the length, so the € position in page_text is also valid for
                    ' objField.GetStringValue().
                    textToWrite += vbCrLf & "#INDEF#" & objField.GetStringValue().Substring(0, page_text.IndexOf("€")) & "#OUTDEF#" & vbCrLf & vbCrLf
                    page_text = ""

                ElseIf objField.name = "DICTList" Then
                    ' List headings get strong tags and a single trailing CRLF, not the blank line
                    ' that follows sub-definitions.
                    page_text = objField.GetStringValue()
                    page_text = page_text.Replace(vbTab, " ")
                    textToWrite += vbCrLf & "<strong>" & objField.GetStringValue().Substring(0, page_text.IndexOf("€")) & "</strong>" & vbCrLf
                    page_text = ""
                ElseIf objField.name = "PARRAFO" Then
                    ' Paragraphs of entries get the same tab replacement, whitespace collapse and
                    ' € cut as the introduction.
                    page_text = objField.GetStringValue()
                    page_text = page_text.Replace(vbTab, " ")
                    page_text = System.Text.RegularExpressions.Regex.Replace(page_text, "\s{2,}", " ")
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If

                    ' As with the introduction, every PARRAFO value here must contain €.
                    textToWrite += page_text.Substring(0, page_text.IndexOf("€")) & vbCrLf & vbCrLf
                    page_text = ""
                End If

            Next


            ' Entries are numbered within their letter; for example, three entries under one
            ' letter followed by a new letter give 1, 2, 3, 1.
            If book_text = actual_book Then
                chapter_counter += 1
            Else
                chapter_counter = 1
            End If
            actual_book = book_text

            textToWrite = textToWrite.Replace("<cita>", """")
            textToWrite = textToWrite.Replace("</cita>", """")
            textToWrite = textToWrite.Replace("""""", """")
            textToWrite = textToWrite.Replace("<footnote>", " (Nota: ")
            textToWrite = textToWrite.Replace("</footnote>", ")")

            Dim m_document2 As New Document

            m_document2.Add(New Field("libro", book_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("capitulo_num", chapter_counter, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
            m_document2.Add(New Field("capitulo", chapter_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("texto", textToWrite, Field.Store.YES, Field.Index.ANALYZED))

            writer.AddDocument(m_document2)
            writer_localhost.AddDocument(m_document2)

        Next

        ' Both writers must be disposed before the outline below reads dbaXdata back.
        writer.ForceMerge(1)
        writer_localhost.ForceMerge(1)

        writer.Dispose()
        writer_localhost.Dispose()


        ' A StreamWriter built from a path overwrites any existing file; nothing is written to it
        ' until the whole outline string is built.
        Dim pStream As IO.StreamWriter = New IO.StreamWriter(dba_xml)

        Dim strXmlData As String = ""
        Dim dba_document As New Document()
        Dim actual As String = ""
        Dim bookText As String = ""
        Dim chapterText As String = ""

        ' The outline is built from the stemmed index after its writer was closed. Reading it
        ' before Dispose would not see the new documents.
        lucene_index = New DirectoryInfo(lucenePath_dba)
        index_dir2 = Store.FSDirectory.Open(lucene_index)

        ' Each document number i doubles as the bdid value in the outline. A freshly created and
        ' merged index has no deletions, so 0 to NumDocs - 1 covers every document.
        Dim reader As Lucene.Net.Index.IndexReader = Lucene.Net.Index.IndexReader.Open(index_dir2)

        For i As Integer = 0 To reader.NumDocs - 1
            dba_document = reader.Document(i)
            bookText = dba_document.Get("libro")
            chapterText = dba_document.Get("capitulo")

            ' A new Book element starts whenever the book differs from the previous document's,
            ' closing the previous element first. Because actual starts empty, the first document
            ' also takes this path, so the text begins with a closing tag. For example, docs 0 and
            ' 1 in book A and doc 2 in book B give Book A with bdid 0 holding chapters 0 and 1,
            ' then Book B with bdid 2 holding chapter 2.
            If actual <> bookText Then
                strXmlData += vbCrLf & "    </Book>" & vbCrLf & "    <Book Name=""" & bookText & """ bdid=""" & i & """ >"
            End If

            ' Each document becomes a self-closing Chapter element inside the current Book, with
            ' its own document number as bdid.
            strXmlData += vbCrLf & "       <Chapter Name=""" & chapterText & """ bdid=""" & i & """ />"

            actual = bookText
        Next

        ' Closes the last Book element; if the index had no documents, the output is just this
        ' closing tag after a line break.
        strXmlData += vbCrLf & "    </Book>"
        reader.Dispose()

        ' The whole outline is written in one call, and Close flushes it to disk.
        pStream.Write(strXmlData)
        pStream.Close()

        MsgBox("Base de datos creada correctamente")

    End Sub

    ''' <summary>
    ''' Rebuilds the commentary collection from the older commentary index into cbaXdata and
    ''' cbaXdataST. It adds a seccion field, takes chapter names from Form1.capitulo_nodo, and
    ''' chooses the volume title from the document number.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim lucene_dir As DirectoryInfo = New DirectoryInfo(lucenePath_cba)
        Dim index_dir As Store.Directory = Store.FSDirectory.Open(lucene_dir)
        Dim analyzer As SnowballAnalyzer
        Dim writer As IndexWriter

        Dim lucene_dir2 As DirectoryInfo
        Dim index_dir_localhost As Store.Directory
        Dim writer_localhost As IndexWriter

        Dim ReaderDoc As Document

        Dim chapter As New Integer
        Dim chapter_text As String = ""
        Dim book_text As String = ""
        Dim section_text As String = ""
        Dim page_text As String = ""
        Dim actual_book As String = ""
        Dim chapter_counter As Integer = 1

        '********************************************************

        analyzer = New SnowballAnalyzer(LuceneVersion.LUCENE_48, "Spanish", Palabras_constantes.STOP_WORDS_RV)
        ' CREATE mode replaces both cba folders; no other handler writes them.
        writer = New IndexWriter(index_dir, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer) With {.OpenMode = OpenMode.CREATE})

        lucene_dir2 = New DirectoryInfo(lucenePath_cba_standard)
        index_dir_localhost = Store.FSDirectory.Open(lucene_dir2)

        Dim analyzer_standard As MassiveAnalyzer.CIAIAnalyser
        analyzer_standard = New MassiveAnalyzer.CIAIAnalyser

        writer_localhost = New IndexWriter(index_dir_localhost, New IndexWriterConfig(LuceneVersion.LUCENE_48, analyzer_standard) With {.OpenMode = OpenMode.CREATE})

        Dim lucene_index As DirectoryInfo = New DirectoryInfo(lucenepath_antigua_cba)
        Dim index_dir2 As Store.Directory = Store.FSDirectory.Open(lucene_index)

        Dim ir As Lucene.Net.Index.IndexReader = Lucene.Net.Index.IndexReader.Open(index_dir2)


        ' All source documents, from 0 to NumDocs - 1, are read in a single pass.
        For doc = 0 To ir.NumDocs - 1

            ReaderDoc = ir.Document(doc)

            Dim textToWrite As String = ""

            For Each objField In ReaderDoc.Fields


                If objField.name = "CAPITULO" Then
                    ' The chapter title is not read from the field. It comes from
                    ' Form1.capitulo_nodo for this document number, so chapter names depend on
                    ' that member and on the source document order.
                    chapter_text = Form1.capitulo_nodo(doc)


                ElseIf objField.name = "SECCION" Then
                    ' Seccion
                    section_text = objField.GetStringValue()


                    ' Section titles get the cleanup used for chapter titles elsewhere: cut at €,
                    ' at a footnote's first '<' and at '*', collapse whitespace, trim one space at
                    ' each end, then normalize "1º" and quotes.
                    section_text = section_text.Substring(0, section_text.IndexOf("€"))
                    If section_text.IndexOf("<footnote>") > -1 Then
                        section_text = section_text.Substring(0, section_text.IndexOf("<"))
                    End If

                    If section_text.IndexOf("*") > -1 Then
                        section_text = section_text.Substring(0, section_text.IndexOf("*"))
                    End If
                    section_text = System.Text.RegularExpressions.Regex.Replace(section_text, "\s{2,}", " ")
                    If (section_text.IndexOf("  ") <> -1) Then
                        section_text = chapter_text.Replace("  ", " ")
                    End If
                    If (section_text.IndexOf("  ") <> -1) Then
                        section_text = chapter_text.Replace("  ", " ")
                    End If
                    If (section_text.IndexOf("  ") <> -1) Then
                        section_text = chapter_text.Replace("  ", " ")
                    End If
                    If (section_text.IndexOf("  ") <> -1) Then
                        section_text = chapter_text.Replace("  ", " ")
                    End If
                    If (section_text.IndexOf("  ") <> -1) Then
                        section_text = chapter_text.Replace("  ", " ")
                    End If
                    If (section_text.IndexOf(" ") = 0) Then
                        section_text = section_text.Substring(1)
                    End If
                    If (section_text.LastIndexOf(" ") = section_text.Length - 1) Then
                        section_text = section_text.Substring(0, section_text.LastIndexOf(" "))
                    End If

                    section_text = section_text.Replace("1º", "1")
                    section_text = section_text.Replace("""", "&quot;")

                ElseIf objField.name = "LIBRO" Then
                    'Como indexar los libros!
                    If doc >= 0 And doc <= 215 Then
                        ' The volume title depends only on the document number, not on the field's
                        ' value. For example, doc 750 falls in 748 to 1028 and gets Tomo 4, while
                        ' a number above 1362 matches no range and keeps the previous book_text.
                        book_text = "Comentario Bíblico Adventista Tomo 1"
                    ElseIf doc >= 216 And doc <= 383 Then
                        book_text = "Comentario Bíblico Adventista Tomo 2"
                    ElseIf doc >= 384 And doc <= 747 Then
                        book_text = "Comentario Bíblico Adventista Tomo 3"
                    ElseIf doc >= 748 And doc <= 1028 Then
                        book_text = "Comentario Bíblico Adventista Tomo 4"
                    ElseIf doc >= 1029 And doc <= 1136 Then
                        book_text = "Comentario Bíblico Adventista Tomo 5"
                    ElseIf doc >= 1137 And doc <= 1241 Then
                        book_text = "Comentario Bíblico Adventista Tomo 6"
                    ElseIf doc >= 1242 And doc <= 1362 Then
                        book_text = "Comentario Bíblico Adventista Tomo 7"
                    End If
                ElseIf objField.name = "SUBCAPITULO" Or objField.name = "TEMA" Then
                    'Subcapitulo
                    page_text = objField.GetStringValue()
                    ' The tab replacement keeps the length unchanged, so the € index from
                    ' page_text cuts the original value correctly.
                    page_text = page_text.Replace(vbTab, " ")
                    textToWrite += vbCrLf & "<strong>" & objField.GetStringValue().Substring(0, page_text.IndexOf("€")) & "</strong>" & vbCrLf & vbCrLf
                    page_text = ""
                ElseIf objField.name = "PARRAFO" Then
                    ' Paragraph text is tab-replaced and whitespace-collapsed before the marker
                    ' check below.
                    page_text = objField.GetStringValue()
                    page_text = page_text.Replace(vbTab, " ")
                    page_text = System.Text.RegularExpressions.Regex.Replace(page_text, "\s{2,}", " ")
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    If (page_text.IndexOf("  ") <> -1) Then
                        page_text = chapter_text.Replace("  ", " ")
                    End If
                    ' Here a paragraph without € is kept whole; only text from the marker on is
                    ' removed when it exists.
                    If (page_text.IndexOf("€") <> -1) Then
                        page_text = page_text.Substring(0, page_text.IndexOf("€"))
                    End If
                    textToWrite += page_text & vbCrLf & vbCrLf
                    page_text = ""
                End If

            Next

            ' Because one volume title spans a range of documents, the counter numbers documents
            ' within a volume. For example, docs 216, 217 and 218 give 1, 2, 3 under Tomo 2, and
            ' doc 384 starts Tomo 3 at 1.
            If book_text = actual_book Then
                chapter_counter += 1
            Else
                chapter_counter = 1
            End If
            actual_book = book_text

            ' Same citation and footnote rewriting as the other collections.
            textToWrite = textToWrite.Replace("<cita>", """")
            textToWrite = textToWrite.Replace("</cita>", """")
            textToWrite = textToWrite.Replace("""""", """")
            textToWrite = textToWrite.Replace("<footnote>", " (Nota: ")
            textToWrite = textToWrite.Replace("</footnote>", ")")

            Dim m_document2 As New Document

            m_document2.Add(New Field("libro", book_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("capitulo_num", chapter_counter, Field.Store.YES, Field.Index.NOT_ANALYZED_NO_NORMS))
            m_document2.Add(New Field("capitulo", chapter_text, Field.Store.YES, Field.Index.ANALYZED))
            ' seccion exists only in this collection's documents, so searches on that field only
            ' find matches in these two folders.
            m_document2.Add(New Field("seccion", section_text, Field.Store.YES, Field.Index.ANALYZED))
            m_document2.Add(New Field("texto", textToWrite, Field.Store.YES, Field.Index.ANALYZED))

            writer.AddDocument(m_document2)
            writer_localhost.AddDocument(m_document2)

        Next

        ' Both indexes are merged to one segment and disposed before the success message.
        writer.ForceMerge(1)
        writer_localhost.ForceMerge(1)

        writer.Dispose()
        writer_localhost.Dispose()

        MsgBox("Base de datos creada correctamente")
    End Sub
End Class
