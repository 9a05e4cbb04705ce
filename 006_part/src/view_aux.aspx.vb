' Renders an auxiliary content page chosen by the numeric ID request value. Page_Load hides the
' error label and calls ShowAuxPage2. ShowAuxPage2 first checks through a count procedure that the
' page exists, then reads its name, body text and meta fields, and adds the title, keyword and
' description tags to the page header. The body HTML is held in the public pageText field.
' Failures are logged and shown through the msgErr overloads.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports LanvoLin.Data
Imports LanvoLin.Helpers

Partial Public Class ViewAux
    Inherits System.Web.UI.Page

    Protected WithEvents lblPageName As Label
    Protected WithEvents lblError As Label

    ''' <summary>
    ''' Filled by ShowAuxPage2 or Page_Load, as HTML or a resource message, and left Nothing when
    ''' neither sets it.
    ''' </summary>
    Public pageText As String

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Both branches hide the label, but only True also empties its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            Me.lblError.Visible = False
            Me.lblError.Text = ""
        Else
            Me.lblError.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Prepends a line break and makes the label visible, so the message appears below the content.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Me.lblError.Visible = True
        Me.lblError.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Runs two stored procedures on one connection: a count to test existence, then the row fetch.
    ''' </summary>
    Public Sub ShowAuxPage2(ByVal ID As Integer)
        Dim myConnection As New SqlConnection
        Dim myCommand As SqlCommand
        Dim myReader As SqlDataReader
        Dim _PageTitle As String = Nothing
        Dim _MetaDescription As String = ""
        Dim _MetaKeyWords As String = ""
        Try
            Dim currentPageMetainfo As MetaInfo
            myConnection = New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString())

            myCommand = New SqlCommand()
            With myCommand
                .Connection = myConnection
                .CommandText = "[Settings].[sp_GetAuxCountIDByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@AuxPageID", ID)
                myConnection.Open()
                ' A count of zero writes the not-found text and leaves before the second query.
                ' The Finally block still closes the connection.
                If .ExecuteScalar() = 0 Then
                    myConnection.Close()
                    pageText = "<center>" & Resources.Resource.Client_AuxView_PageNotFound & "</center>"
                    Exit Sub
                End If
                .CommandText = "[Settings].[sp_GetAuxPage]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@AuxPageID", ID)
                myReader = .ExecuteReader()
                ' With several rows, the last row's values win. With none, the title stays Nothing
                ' and the meta strings stay empty.
                While myReader.Read()
                    Me.lblPageName.Text = Helper.Expr(CStr(myReader("PageName")))
                    If myReader("PageTitle") IsNot DBNull.Value Then
                        _PageTitle = CStr(myReader("PageTitle"))
                    Else
                        _PageTitle = Nothing
                    End If
                    If myReader("PageText") IsNot DBNull.Value Then
                        pageText = CStr(myReader("PageText"))
                    Else
                        pageText = "<center>" & Resources.Resource.Client_AuxView_PageNotFound & "</center>"
                    End If

                    If myReader("AuxMetaKeyWords") IsNot DBNull.Value Then
                        _MetaKeyWords = CStr(myReader("AuxMetaKeyWords"))
                    Else
                        _MetaKeyWords = ""
                    End If

                    If myReader("AuxMetaKeyDescription") IsNot DBNull.Value Then
                        _MetaDescription = CStr(myReader("AuxMetaKeyDescription"))
                    Else
                        _MetaDescription = ""
                    End If
                End While

                myReader.Close()
                myConnection.Close()

                ' The header uses the values returned by Helper.GetPageMetaInfo, not the raw row
                ' values.
                Dim pageMetaInfo As New MetaInfo
                pageMetaInfo.Title = _PageTitle
                pageMetaInfo.MetaKeywords = _MetaKeyWords
                pageMetaInfo.MetaDescription = _MetaDescription
                currentPageMetainfo = Helper.GetPageMetaInfo(pageMetaInfo)
                Header.Title = currentPageMetainfo.Title
                Dim hmetK As New HtmlMeta
                hmetK.Name = "Keywords" : hmetK.Content = currentPageMetainfo.MetaKeywords
                Header.Controls.Add(hmetK)
                Dim hmetD As New HtmlMeta
                hmetD.Name = "Description" : hmetD.Content = currentPageMetainfo.MetaDescription
                Header.Controls.Add(hmetD)
            End With

        Catch ex As Exception
            ' The page ID is logged with the exception, and the message is shown to the visitor
            ' with an " at AuxPage" suffix.
            LanvoLin.Core.Debug.LogError(ex, ID)
            myConnection.Close()
            msgErr(ex.Message + " at AuxPage")
        Finally
            ' This runs on every exit, including Exit Sub. Calling Close again on a closed
            ' SqlConnection does not throw.
            myConnection.Close()
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        msgErr(True)

        'is used to support old links
        If Page.Request("show_aux_page") <> Nothing AndAlso IsNumeric(Page.Request("show_aux_page")) Then
            ' Legacy links only get a notice text. If ID is also present, the lookup below
            ' replaces it.
            pageText = Resources.Resource.Client_AuxView_OldPage
        End If

        ' IsNumeric also accepts decimals, and CInt rounds them: "3.7" loads page 4.
        If Page.Request("ID") <> Nothing AndAlso IsNumeric(Page.Request("ID")) Then
            ShowAuxPage2(CInt(Page.Request("ID")))
        End If
        ' The raw ID string goes to the master page even when it is missing or not numeric.
        Master.SelectedMainMenu = Page.Request("ID")
        Master.SelectedTabMenu = "MainMenu"
    End Sub
End Class
