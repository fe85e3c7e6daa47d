Imports Lucene.Net.Analysis.Standard
Imports Lucene.Net.Util
Imports System.IO
Imports Lucene.Net.Analysis
Namespace MassiveAnalyzer
  Public Class CIAIAnalyser
    Inherits Analyzer

    ''' <summary>
    ''' The tokenizer comes first, then filters wrap it in order. Stop words are checked before
    ''' lowercasing and accent folding, so they meet tokens in their original form.
    ''' </summary>
    Public Overrides Function TokenStream(ByVal fieldName As String, ByVal reader As System.IO.TextReader) As TokenStream

      Dim result As TokenStream = New StandardTokenizer(Version.LUCENE_29, reader)
      Dim archivo As String = "C:\Documents and Settings\Elvinix\Mis documentos\Visual Studio 2010\Projects\BCA 2011\BCA 2011\dat\stop.txt"
      Dim StopWordsFile As New System.IO.FileInfo(archivo)
      ' This cast only works while result is still the tokenizer, so it must run before any filter
      ' wraps it.
      CType(result, StandardTokenizer).SetMaxTokenLength(255)
      result = New StandardFilter(result)
      result = New StopFilter(result, Palabras_constantes.STOP_WORDS_RV)

      result = New LowerCaseFilter(result)
      Return New Lucene.Net.Analysis.ASCIIFoldingFilter(result)
    End Function
  End Class
End Namespace
