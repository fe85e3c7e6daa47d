Imports Lucene.Net.Analysis.Util
Imports Lucene.Net.Util

''' <summary>
''' Palabras vacías de los analizadores y nombres de los libros de la Biblia Reina Valera 1960.
''' </summary>
Public Module Palabras_constantes

    ''' <summary>
    ''' Palabras vacías de los índices (SnowballAnalyzer y CIAIAnalyser al indexar).
    ''' </summary>
    Public ReadOnly STOP_WORDS_RV As New CharArraySet(LuceneVersion.LUCENE_48, New String() {
        "a", "al", "ante", "con", "de", "del", "desde", "e", "el", "en", "entre", "hacia", "hasta",
        "la", "las", "lo", "los", "o", "para", "por", "que", "se", "sin", "sobre", "u", "un", "una",
        "unas", "unos", "y"}, False)

    ''' <summary>
    ''' Palabras vacías de la búsqueda: las de los índices y otras palabras frecuentes del español.
    ''' </summary>
    Public ReadOnly STOP_WORDS As New CharArraySet(LuceneVersion.LUCENE_48, New String() {
        "a", "al", "ante", "como", "con", "contra", "cual", "cuando", "de", "del", "desde", "donde",
        "durante", "e", "el", "ella", "ellas", "ellos", "en", "entre", "era", "es", "esa", "ese",
        "eso", "esta", "este", "esto", "fue", "ha", "han", "hacia", "hasta", "la", "las", "le", "les",
        "lo", "los", "mas", "me", "mi", "muy", "ni", "no", "nos", "o", "para", "pero", "por", "porque",
        "que", "se", "sea", "si", "sin", "sobre", "son", "su", "sus", "también", "te", "tu", "u", "un",
        "una", "unas", "uno", "unos", "y", "ya"}, False)

    Private ReadOnly libros_rv() As String = {
        "Génesis", "Éxodo", "Levítico", "Números", "Deuteronomio", "Josué", "Jueces", "Rut",
        "1 Samuel", "2 Samuel", "1 Reyes", "2 Reyes", "1 Crónicas", "2 Crónicas", "Esdras",
        "Nehemías", "Ester", "Job", "Salmos", "Proverbios", "Eclesiastés", "Cantares", "Isaías",
        "Jeremías", "Lamentaciones", "Ezequiel", "Daniel", "Oseas", "Joel", "Amós", "Abdías", "Jonás",
        "Miqueas", "Nahúm", "Habacuc", "Sofonías", "Hageo", "Zacarías", "Malaquías", "Mateo",
        "Marcos", "Lucas", "Juan", "Hechos", "Romanos", "1 Corintios", "2 Corintios", "Gálatas",
        "Efesios", "Filipenses", "Colosenses", "1 Tesalonicenses", "2 Tesalonicenses", "1 Timoteo",
        "2 Timoteo", "Tito", "Filemón", "Hebreos", "Santiago", "1 Pedro", "2 Pedro", "1 Juan",
        "2 Juan", "3 Juan", "Judas", "Apocalipsis"}

    ''' <summary>
    ''' Nombre del libro número n (1 Génesis … 66 Apocalipsis), tal como lo guarda el índice RV.
    ''' </summary>
    Public Function get_libro_rv(ByVal n As Integer) As String
        Return libros_rv(n - 1)
    End Function

End Module
