' Stand-in for the Web Parts host (zone, editor, personalization) that Mono's System.Web lacks.

''' <summary>Shows the contents of its web parts, with their personalized values.</summary>
Public Class WebPartZone
    Inherits Control

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        For Each part As WebPart In Me.Controls.OfType(Of WebPart)()
            Personalization.Restore(part)
        Next
        MyBase.OnLoad(e)
    End Sub

    ' Mono's WebPart can't render itself, and keeps its children in its own Part.Controls.
    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        For Each part As WebPart In Me.Controls.OfType(Of WebPart)()
            For Each child As Control In part.Controls
                child.RenderControl(writer)
            Next
        Next
    End Sub
End Class

''' <summary>Edits each WebBrowsable property of the web part WebPartToEdit.</summary>
Public Class PropertyGridEditorPart
    Inherits Control
    Implements INamingContainer

    Public Property WebPartToEdit As String

    Protected Overrides Sub CreateChildControls()
        Dim part As WebPart = Me.Page.FindControl(Me.WebPartToEdit)
        Dim properties = Personalization.Marked(part, GetType(WebBrowsableAttribute))
        For Each prop In properties
            Dim name As WebDisplayNameAttribute = Attribute.GetCustomAttribute(prop, GetType(WebDisplayNameAttribute))
            Me.Controls.Add(New Label With {.Text = name.DisplayName, .AssociatedControlID = prop.Name})
            Me.Controls.Add(New TextBox With {.ID = prop.Name, .Text = prop.GetValue(part)})
        Next
        Dim apply As New Button With {.Text = "Apply"}
        AddHandler apply.Click, Sub()
                                    For Each prop In properties
                                        prop.SetValue(part, CType(Me.FindControl(prop.Name), TextBox).Text)
                                    Next
                                    Personalization.Save(part)
                                End Sub
        Me.Controls.Add(apply)
    End Sub
End Class

''' <summary>Keeps each web part's Personalizable values for the session.</summary>
Public Module Personalization
    Friend Function Marked(ByVal part As WebPart, ByVal attributeType As Type) As PropertyInfo()
        Return part.GetType().GetProperties().Where(Function(p) p.IsDefined(attributeType, True)).ToArray()
    End Function

    Public Sub Save(ByVal part As WebPart)
        part.Page.Session(part.UniqueID) = Marked(part, GetType(PersonalizableAttribute)).ToDictionary(Function(p) p.Name, Function(p) p.GetValue(part))
    End Sub

    Public Sub Restore(ByVal part As WebPart)
        Dim saved As Dictionary(Of String, Object) = part.Page.Session(part.UniqueID)
        If saved Is Nothing Then Return
        For Each prop In Marked(part, GetType(PersonalizableAttribute))
            prop.SetValue(part, saved(prop.Name))
        Next
    End Sub
End Module
