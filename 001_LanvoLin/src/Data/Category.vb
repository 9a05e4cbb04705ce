' A plain data holder for one catalogue category: its identifier and display name, a parent
' category id, title and meta text, an enabled flag kept as a string, a child flag, a product
' count and a picture. Instances are either built empty and filled property by property, or
' created with just an id and name. ToString combines the name and id for display or debugging.
Imports System.Web

Imports System.ComponentModel

Namespace Data

    Public Class Category
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Only Id and Name are set here, so every other property keeps its default: Nothing for
        ''' strings, False for HasChild and 0 for ProductsCount.
        ''' </summary>
        Public Sub New(ByVal ID As String, ByVal Name As String)
            Me._Id = ID
            Me._Name = Name
        End Sub

        ''' <summary>
        ''' The name comes first, then a space, then the id, so Name "Books" with Id "7" gives
        ''' "Books 7". Because both operands are strings, a Nothing part counts as empty, and an
        ''' empty category gives " ".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _Name + " " + _Id
        End Function

        Private _Title As String
        Public Property Title() As String
            Get
                Return _Title
            End Get
            Set(ByVal value As String)
                _Title = value
            End Set
        End Property

        Private _MetaKeywords As String
        Public Property MetaKeywords() As String
            Get
                Return Me._MetaKeywords
            End Get
            Set(ByVal Value As String)
                Me._MetaKeywords = Value
            End Set
        End Property

        Private _Description As String
        Public Property Description() As String
            Get
                Return Me._Description
            End Get
            Set(ByVal Value As String)
                Me._Description = Value
            End Set
        End Property

        Private _MetaDescription As String
        Public Property MetaDescription() As String
            Get
                Return Me._MetaDescription
            End Get
            Set(ByVal Value As String)
                Me._MetaDescription = Value
            End Set
        End Property

        ''' <summary>
        ''' Enabled is held as free text rather than a Boolean, so callers that test it must agree
        ''' on the exact text they compare against.
        ''' </summary>
        Private _Enabled As String
        Public Property Enabled() As String
            Get
                Return Me._Enabled
            End Get
            Set(ByVal Value As String)
                Me._Enabled = Value
            End Set
        End Property

        ''' <summary>
        ''' HasChild is stored, not computed from other categories' ParentCategoryId, so whoever
        ''' loads the data has to keep the two consistent.
        ''' </summary>
        Private _HasChild As Boolean
        Public Property HasChild() As Boolean
            Get
                Return Me._HasChild
            End Get
            Set(ByVal Value As Boolean)
                Me._HasChild = Value
            End Set
        End Property

        Private _ProductsCount As Integer
        Public Property ProductsCount() As Integer
            Get
                Return Me._ProductsCount
            End Get
            Set(ByVal Value As Integer)
                Me._ProductsCount = Value
            End Set
        End Property


        ''' <summary>
        ''' Kept as a string like Id, so a parent is matched by comparing it with another category's
        ''' Id text.
        ''' </summary>
        Private _ParentCategoryId As String
        Public Property ParentCategoryId() As String
            Get
                Return Me._ParentCategoryId
            End Get
            Set(ByVal Value As String)
                Me._ParentCategoryId = Value
            End Set
        End Property

        Private _Id As String
        Public Property Id() As String
            Get
                Return Me._Id
            End Get
            Set(ByVal Value As String)
                Me._Id = Value
            End Set
        End Property

        Private _Picture As String
        Public Property Picture() As String
            Get
                Return Me._Picture
            End Get
            Set(ByVal Value As String)
                Me._Picture = Value
            End Set
        End Property

        Private _Name As String
        Public Property Name() As String
            Get
                Return Me._Name
            End Get
            Set(ByVal Value As String)
                Me._Name = Value
            End Set
        End Property


    End Class
End Namespace
