' Extends Tabela with loading a delimited text file, where each non-blank line becomes a new row
' and each trimmed field becomes a cell, after any existing rows and columns are cleared.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.HttpContext
Imports System.Web.UI.TemplateControl

Namespace Visual.WebForms

<Security.SecuritySafeCritical()> _
Public NotInheritable Class TabelaDados
  Inherits Tabela

  Public Sub New()
    CssClass = "TabelaDados"
  End Sub

  ''' <summary> Carrega um arquivo CSV => ex.: CodigoBarras;Nome;Preço etc </summary>
  Public Function LerArquivoCSV(ByVal NomeArquivo As String, Optional ByRef ErrosRetorno As String = "", Optional ByVal SeparadorColunas As String = ";") As Boolean
    Clear() : ClearCols() ' Limpa Linhas e Colunas

    If Arquivos.ArquivoExiste(NomeArquivo, False) = False Then
      ErrosRetorno = "Arquivo não Existe"
      Return False
    End If

    Dim strConteudoArquivo As String = Arquivos.LerArquivoTexto(NomeArquivo, True, Nothing, String.Empty, False)
    ' Turning every CR into LF lets one split handle LF, CR and CRLF endings. A CRLF becomes two
    ' breaks, and the empty piece between them is dropped by the blank-line test below.
    strConteudoArquivo = Replace(strConteudoArquivo, Chr(13), Chr(10))

    Dim VinculoDados() As String = Split(strConteudoArquivo, Chr(10))
    Dim VinculoInfos() As String
    Dim i As Integer, j As Integer, k As Integer

    For i = 0 To VinculoDados.Length - 1
      If Trim(VinculoDados(i)).Length > 0 Then
        VinculoInfos = Split(VinculoDados(i), SeparadorColunas)
        ' True is passed only for the file's first line (index 0), so a file starting with a blank
        ' line never passes True; the returned index k addresses the new row for CellText.
        k = AddRow(i = 0) ' Armazena a Linha

        For j = 0 To VinculoInfos.Length - 1
          Me.CellText(k, j) = Trim(VinculoInfos(j))
        Next
      End If
    Next

    ' Reached whenever the file exists; False is returned only for a missing file.
    Return True
  End Function

End Class

End Namespace
