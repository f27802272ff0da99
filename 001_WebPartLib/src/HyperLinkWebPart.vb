Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebParts

Public Class HyperLinkWebPart
    Inherits WebPart
    ' Declare the HyperLink control and initialize
    ' string variables for the URL and text.
    Private _hyperLink As New HyperLink()
    ''' <summary>
    ''' Default shown until a saved personalized value is assigned through the URL property.
    ''' </summary>
    Private _strURL As String = "http://www.microsoft.com"
    Private _strDisplayName As String = "This is a link"

    ' Use properties to wrap the private variables.
    <WebDisplayName("Display Name"), WebBrowsable(), Personalizable()> _
    Public Property DisplayName() As String
        Get
            Return Me._strDisplayName
        End Get

        Set(ByVal value As String)
            Me._strDisplayName = value

            ' Add the line of code so that the web part is updated immediately.
            If Me._hyperLink IsNot Nothing Then
                ' Writing to the existing control lets an edit appear on the same request without
                ' rebuilding child controls.
                Me._hyperLink.Text = Me.DisplayName
            End If
        End Set
    End Property

    <Personalizable(), WebDisplayName("URL"), WebBrowsable()> _
    Public Property URL() As String
        Get
            Return Me._strURL
        End Get

        Set(ByVal value As String)
            Me._strURL = value

            ' Add the line of code so that the web part is updated immediately.
            If Me._hyperLink IsNot Nothing Then
                Me._hyperLink.NavigateUrl = Me.URL
            End If
        End Set
    End Property

    ' Override the CreateChildControls method, setting up the HyperLink control.
    Protected Overrides Sub CreateChildControls()
        ' This replaces the control the setters may already have updated, so the next two lines
        ' reapply the stored field values.
        _hyperLink = New HyperLink
        _hyperLink.NavigateUrl = _strURL
        _hyperLink.Text = _strDisplayName

        Me.Controls.Add(_hyperLink)
        MyBase.CreateChildControls()
    End Sub
End Class
