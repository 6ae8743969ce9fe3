Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Visual.WebForms

    ''' <summary>
    ''' Miniatura de imagem do ImageTable: a imagem (ImageFileUNC) em tamanho ThumbSizePx, com link
    ''' para ela e a legenda (ImageCaption) abaixo. Desabilitada, mostra só uma célula vazia.
    ''' </summary>
    <System.Security.SecuritySafeCritical()> _
    Public Class ImageThumb
        Inherits WebControl

        ''' <summary>
        ''' Permite à página mudar as classes CSS e o atributo rel do link antes do desenho.
        ''' </summary>
        Public Event InserePropriedadesAdicionais(ByRef Atributo_Class As String, ByRef Atributo_Rel As String, ByRef Atributo_SpanClass As String)
        ''' <summary>
        ''' Permite à página mudar (ou apagar, tirando o link) o destino do link antes do desenho.
        ''' </summary>
        Public Event ValidaLinkImagemNavigate(ByRef AtributoHRef As String, ByRef AtributoTarget As String)

        Public Property ThumbSizePx As Short
        Public Property ImageFileUNC As String = String.Empty
        Public Property ImageCaption As String = String.Empty

        Public Sub New(ByVal ThumbSizePx As Short)
            MyBase.New(HtmlTextWriterTag.Span)
            Me.ThumbSizePx = ThumbSizePx
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            Dim sClass As String = String.Empty
            Dim sRel As String = String.Empty
            Dim sSpanClass As String = String.Empty
            RaiseEvent InserePropriedadesAdicionais(sClass, sRel, sSpanClass)
            If sSpanClass <> String.Empty Then writer.AddAttribute(HtmlTextWriterAttribute.Class, sSpanClass)
            writer.RenderBeginTag(HtmlTextWriterTag.Span)

            If Me.Enabled AndAlso Me.ImageFileUNC <> String.Empty Then
                Dim sHRef As String = Me.ImageFileUNC
                Dim sTarget As String = "_blank"
                RaiseEvent ValidaLinkImagemNavigate(sHRef, sTarget)
                Dim comLink As Boolean = (sHRef <> String.Empty)
                If comLink Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, sHRef)
                    If sTarget <> String.Empty Then writer.AddAttribute(HtmlTextWriterAttribute.Target, sTarget)
                    If sRel <> String.Empty Then writer.AddAttribute("rel", sRel)
                    If sClass <> String.Empty Then writer.AddAttribute(HtmlTextWriterAttribute.Class, sClass)
                    writer.AddAttribute(HtmlTextWriterAttribute.Title, Me.ImageCaption)
                    writer.RenderBeginTag(HtmlTextWriterTag.A)
                End If
                writer.AddAttribute(HtmlTextWriterAttribute.Src, Me.ImageFileUNC)
                writer.AddAttribute(HtmlTextWriterAttribute.Alt, Me.ImageCaption)
                If Me.ThumbSizePx > 0 Then
                    writer.AddStyleAttribute("max-width", Me.ThumbSizePx & "px")
                    writer.AddStyleAttribute("max-height", Me.ThumbSizePx & "px")
                End If
                If Not Me.BorderColor.IsEmpty Then
                    writer.AddStyleAttribute(HtmlTextWriterStyle.BorderColor, Drawing.ColorTranslator.ToHtml(Me.BorderColor))
                    writer.AddStyleAttribute(HtmlTextWriterStyle.BorderStyle, "solid")
                    writer.AddStyleAttribute(HtmlTextWriterStyle.BorderWidth, "1px")
                End If
                writer.RenderBeginTag(HtmlTextWriterTag.Img)
                writer.RenderEndTag()
                If comLink Then writer.RenderEndTag()
                If Me.ImageCaption <> String.Empty Then
                    writer.WriteBreak()
                    writer.WriteEncodedText(Me.ImageCaption)
                End If
            End If

            writer.RenderEndTag()
        End Sub

    End Class

End Namespace
