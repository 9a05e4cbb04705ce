' Wraps one SqlPaging object as an ASP.NET control so that paging can be set up in page markup.
' Every property forwards to the private _Paging instance. Table name, page size, current page and
' fields set declaratively land there, and PageCount and Items read its results back.
Imports System.ComponentModel
Imports System.Web.UI
Imports System.Xml.Serialization
Imports LanvoLin.Data
Imports LanvoLin.Core

Namespace Controls
    ''' <summary>
    ''' Inner markup elements are parsed as properties of this control, not as child controls.
    ''' </summary>
    <ParseChildren(True)>
    Public Class SqlPagingDataSource
        Inherits Control

        Private _Paging As New SqlPaging()

#Region "Properties"
        Public Property TableName As String
            Get
                Return _Paging.TableName
            End Get
            Set(value As String)
                _Paging.TableName = value
            End Set
        End Property

        Public Property ItemsPerPage As Integer
            Get
                Return _Paging.ItemsPerPage
            End Get
            Set(value As Integer)
                _Paging.ItemsPerPage = value
            End Set
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return _Paging.PageCount
            End Get
        End Property

        <TemplateContainer(GetType(Field))>
        <PersistenceMode(PersistenceMode.InnerProperty)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <Browsable(False)>
        Public Property Field As Field
            Get
                ' Reading returns whichever field the dictionary enumerates first, which is not
                ' necessarily the one assigned last.
                Dim enumerator = _Paging.Fields.Values.GetEnumerator()
                enumerator.MoveNext()
                Return enumerator.Current
            End Get
            Set(value As Field)
                ' Assignment adds to the collection rather than replacing it, so each Field
                ' element in markup contributes one more entry.
                _Paging.AddField(value)
            End Set
        End Property

        Public ReadOnly Property Fields As IDictionary(Of String, Field)
            Get
                Return _Paging.Fields
            End Get
        End Property

#Region "SqlDependecy"

        Public ReadOnly Property Items As DataTable
            Get
                Return _Paging.PageItems
            End Get
        End Property

        Public Property CurrentPageIndex As Integer
            Get
                Return _Paging.CurrentPageIndex
            End Get
            Set(value As Integer)
                _Paging.CurrentPageIndex = value
            End Set
        End Property
#End Region

#End Region
    End Class
End Namespace
