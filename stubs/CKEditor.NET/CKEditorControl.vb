' Stand-in for the CKEditor.NET rich-text editor, which no package registry serves: a plain text
' area that renders the editor's text and takes back what the browser posts.
Imports System.Collections.Specialized
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace CKEditor.NET

    Public Class CKEditorControl
        Inherits WebControl
        Implements IPostBackDataHandler

        Public Property Text As String
            Get
                Return CStr(If(ViewState("Text"), ""))
            End Get
            Set(ByVal value As String)
                ViewState("Text") = value
            End Set
        End Property

        ''' <summary>Where the real editor's scripts stand; the stand-in loads none.</summary>
        Public Property BasePath As String

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Textarea)
        End Sub

        Protected Overrides Sub AddAttributesToRender(ByVal writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            writer.AddStyleAttribute(HtmlTextWriterStyle.Width, "100%")
            MyBase.AddAttributesToRender(writer)
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            HttpUtility.HtmlEncode(Text, writer)
        End Sub

        Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim posted As String = postCollection(postDataKey)
            If posted Is Nothing OrElse posted = Text Then Return False
            Text = posted
            Return True
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub

    End Class

End Namespace
