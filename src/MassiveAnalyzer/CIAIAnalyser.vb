Imports Lucene.Net.Analysis.Standard
Imports Lucene.Net.Util
Imports System.IO
Imports Lucene.Net.Analysis
Imports Lucene.Net.Analysis.Core
Namespace MassiveAnalyzer
  Public Class CIAIAnalyser
    Inherits Analyzer

    ''' <summary>
    ''' The tokenizer comes first, then filters wrap it in order. Stop words are checked after
    ''' lowercasing and before accent folding, so a capitalized stop word is removed too.
    ''' </summary>
    Protected Overrides Function CreateComponents(ByVal fieldName As String, ByVal reader As System.IO.TextReader) As TokenStreamComponents

      Dim result As TokenStream = New StandardTokenizer(LuceneVersion.LUCENE_48, reader)
      ' This cast only works while result is still the tokenizer, so it must run before any filter
      ' wraps it.
      CType(result, StandardTokenizer).MaxTokenLength = 255
      Dim tokenizer As Tokenizer = CType(result, Tokenizer)
      result = New StandardFilter(LuceneVersion.LUCENE_48, result)
      result = New LowerCaseFilter(LuceneVersion.LUCENE_48, result)
      result = New StopFilter(LuceneVersion.LUCENE_48, result, Palabras_constantes.STOP_WORDS_RV)

      Return New TokenStreamComponents(tokenizer, New Lucene.Net.Analysis.Miscellaneous.ASCIIFoldingFilter(result))
    End Function
  End Class
End Namespace
