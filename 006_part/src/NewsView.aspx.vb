' Shows one news item picked by the numeric "ID" request value. Page_Load checks that value and
' passes it to LoadContent, which runs a stored procedure and copies the row into strTitleText,
' strMainText, sPhoto and the page header's title and meta tags. Any failure in either step is
' logged and shown in lblError through the msgErr overloads.
Imports Resources
Imports System.Data.SqlClient
Imports LanvoLin.Data
Imports System.Web.UI

Partial Class NewsView
    Inherits System.Web.UI.Page

    Public strMainText As String = ""
    Public strTitleText As String = ""

    Protected sPhoto

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Both branches hide the label, but only True also clears its text.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean = True Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The leading line break puts the message on its own line.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        Try

            ' A missing or empty value compares equal to Nothing for strings, so both cases take
            ' the Else branch.
            If Page.Request("ID") <> Nothing Then
                ' IsNumeric also accepts decimals, and CInt rounds them to the nearest even
                ' number, so "2.5" loads item 2. A value beyond the Integer range makes CInt
                ' throw, and the Catch below handles it.
                If IsNumeric(Page.Request("ID")) Then
                    LoadContent(CInt(Page.Request("ID")))
                Else
                    msgErr(Resource.Client_NewsView_WrongParameters)

                End If
            Else
                msgErr(Resource.Client_NewsView_WrongParameters)
            End If

        Catch ex As Exception
            LanvoLin.Core.Debug.LogError(ex, sender, e)
            Me.msgErr(ex.Message & " at Load")
        End Try
    End Sub

    Protected Sub LoadContent(ByVal ID As Integer)
        ' Starting with an instance means conn is never Nothing in the Catch and Finally blocks,
        ' even if building the real connection fails.
        Dim conn As New SqlConnection
        Try
            conn = New SqlConnection(LanvoLin.Connection.GetConnectionString)
            Dim cmd As SqlCommand = New SqlCommand
            With cmd
                .Connection = conn
                .CommandType = CommandType.Text
                .CommandType = CommandType.StoredProcedure
                .CommandText = "[Settings].[sp_GetNewsByID]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewsID", ID)
                conn.Open()

                Dim reader As SqlDataReader
                reader = .ExecuteReader()

                Dim path As String
                Dim MetaInfo As MetaInfo
                ' Each row overwrites the text fields, so the last row wins, but each row also
                ' adds its own pair of meta tags. With no rows, the fields stay empty and no error
                ' is shown.
                While reader.Read()
                    path = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName, CType(reader.Item("Title").ToString(), String))


                    'META
                    Dim MInfo As New MetaInfo
                    MInfo.Title = reader("MetaTitle").ToString
                    MInfo.MetaKeywords = reader("MetaKeywords").ToString
                    MInfo.MetaDescription = reader("MetaDescription").ToString
                    ' Only the helper's result feeds the header; MInfo is just its input.
                    MetaInfo = LanvoLin.Helpers.Helper.GetPageMetaInfo(MInfo)
                    Header.Title = MetaInfo.Title
                    Dim tag As HtmlControls.HtmlMeta
                    tag = New HtmlControls.HtmlMeta()
                    tag.Name = "Keywords"
                    tag.Content = MetaInfo.MetaKeywords
                    Header.Controls.Add(tag)
                    tag = New HtmlControls.HtmlMeta()
                    tag.Name = "Description"
                    tag.Content = MetaInfo.MetaDescription
                    Header.Controls.Add(tag)
                    'End Meta

                    strTitleText = String.Format("{0} :: {1}", CType(reader.Item("AddDate"), Date).ToString("dd.MM.yyyy"), CType(reader.Item("Title").ToString(), String))
                    ' sPhoto is untyped, so it can hold DBNull when there is no picture.
                    sPhoto = reader("Picture")
                    ' Converting DBNull to String would throw, so a null text becomes an empty
                    ' string.
                    If (Not reader("TextToPublication") Is System.DBNull.Value) Then

                        strMainText = CType(reader.Item("TextToPublication"), String)

                    Else
                        strMainText = ""
                    End If

                End While
                reader.Close()
                conn.Close()
            End With
        catch ex as exception
          conn.Close
          LanvoLin.Core.Debug.LogError(ex, ID)
          Me.msgErr(ex.Message & " at LoadContent")
        finally
          ' Runs on both paths, and closing an already closed SqlConnection has no effect.
          conn.Close()
        end try
    End Sub
End Class
