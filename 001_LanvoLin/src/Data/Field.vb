' A serializable description of one data column: its name, an optional sort direction and a
' filter.
Imports Microsoft.VisualBasic
Imports System
Imports System.Web.UI.WebControls

Namespace Data
    ''' <summary>
    ''' For binary serialization to succeed, FieldFilter must be serializable too.
    ''' </summary>
    <Serializable()> _
    Public Class Field


        Private _Name As String
        ''' <summary>
        ''' Nothing means the column is not sorted; otherwise it holds Ascending or Descending.
        ''' </summary>
        Private _Sorting As Nullable(Of SortDirection)
        Private _Filter As FieldFilter
        

        Public Property Name() As String
            Get
                Return Me._Name
            End Get
            Set(ByVal Value As String)
                Me._Name = Value
            End Set
        End Property

        Public Property Filter() As FieldFilter
            Get
                Return Me._Filter
            End Get
            Set(ByVal Value As FieldFilter)
                Me._Filter = Value

            End Set
        End Property


        Public Property Sorting() As Nullable(Of SortDirection)
            Get
                Return Me._Sorting
            End Get
            Set(ByVal Value As Nullable(Of SortDirection))
                Me._Sorting = Value

            End Set
        End Property

       
    End Class
End Namespace
