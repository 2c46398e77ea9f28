' Stand-in for the reporting library DataDynamics.ActiveReports: only the members MT2412 calls.
' (skeleton: the engine is filled in by the report issue)
Namespace DataDynamics.ActiveReports
    Public Class ActiveReport
        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean
        End Class

        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Document As New Document.Document
        Private mSections As New Dictionary(Of String, Section)

        Public Sub LoadLayout(ByVal typ As Type, ByVal strResource As String)
        End Sub

        Public ReadOnly Property Sections(ByVal strName As String) As Section
            Get
                Return mSections(strName)
            End Get
        End Property

        Public Sub Run()
        End Sub
    End Class

    Public Class Field
        Public Value As Object
    End Class

    Public Class FieldCollection
        Private mFields As New Dictionary(Of String, Field)
        Public Sub Add(ByVal strName As String)
            mFields(strName) = New Field
        End Sub
        Default Public ReadOnly Property Item(ByVal strName As String) As Field
            Get
                Return mFields(strName)
            End Get
        End Property
    End Class

    Public MustInherit Class ARControl
        Public Name As String
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
    End Class
    Public Class Label
        Inherits ARControl
    End Class
    Public Class TextBox
        Inherits ARControl
    End Class
    Public Class Line
        Inherits ARControl
    End Class

    Public MustInherit Class Section
        Public ReadOnly Controls As New List(Of ARControl)
        Public Property Visible As Boolean = True
        Public Property BackColor As Color
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Public Sub AddBookmark(ByVal strText As String)
        End Sub
    End Class
    Public Class ReportHeader
        Inherits Section
    End Class
    Public Class PageHeader
        Inherits Section
    End Class
    Public Class Detail
        Inherits Section
    End Class
    Public Class PageFooter
        Inherits Section
    End Class
    Public Class ReportFooter
        Inherits Section
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Document
    Public Class Document
    End Class
End Namespace
