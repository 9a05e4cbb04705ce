' Shows one error entry from an XML error log, chosen by the Type and Timestamp request
' parameters, as four tabs: general, request, client and session. Page_Load sends the user away
' when either parameter is missing. DetailsInfo picks the log file from Type and finds the first
' entry whose Date, passed through DateWrapper, equals Timestamp. It sorts that entry's child
' elements into the four tab strings, using CellWrapper, ChildCellWrapper and HeaderWrapper to
' build small HTML tables. LinkButton_Click goes back to the list page that matches Type.
Partial Class Admin_BugTrackerDetails
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Overrides Sub InitializeCulture()
        ' ASP.NET calls this before controls are created, so the shared culture setup runs before
        ' any Resources lookups on this page.
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Request.Params searches the query string, form, cookies and server variables.
        ' Response.Redirect with its default arguments ends the response, so a missing parameter
        ' never reaches the title code or DetailsInfo.
        If Request.Params("Timestamp") Is Nothing OrElse Request.Params("Type") Is Nothing Then
            Response.Redirect("Default.aspx")
        End If

        ' The title is the shop name, a dash, and the localized bug tracker details header.
        Page.Title = String.Format("{0} - {1}", LanvoLin.Settings.GetShopName(), Resources.Resource.Admin_MasterPageAdmin_BugTracker_HeaderDetails)
    End Sub

    Function DateWrapper(ByVal dateString As String) As String
        ' Spaces, hyphens and colons all become underscores, so a Date such as "1-2 3:4" becomes
        ' "1_2_3_4". The Timestamp parameter is compared against this form.
        Return dateString.Replace(" "c, "_"c).Replace("-"c, "_"c).Replace(":"c, "_"c)
    End Function
    Protected Function Dotter(ByVal linkText As String) As String
        ' Appends three dots, so "Error" becomes "Error...".
        Return String.Format("{0}...", linkText)
    End Function
    ''' <summary>
    ''' Returns HTML for four panels, div_1 through div_4, in that order. An empty tab gets a
    ''' localized "no info" message in place of its content.
    ''' </summary>
    Function DetailsInfo() As String
        Dim tabGeneral = ""
        Dim tabRequest = ""
        Dim tabClientInfo = ""
        Dim tabSessionInfo = ""
        Dim xmlPath = ""

        ' Any Type other than Internal or Other redirects, which ends the request before
        ' XDocument.Load could run with an empty path.
        If Request.Params("Type") = "Internal" Then
            xmlPath = Server.MapPath("~") & "\App_Data\errlog\Log_Err500.xml"
        ElseIf Request.Params("Type") = "Other" Then
            xmlPath = Server.MapPath("~") & "\App_Data\errlog\Log_ErrHttp.xml"
        Else
            Response.Redirect("Default.aspx")
        End If

        Dim doc As System.Xml.Linq.XDocument = System.Xml.Linq.XDocument.Load(xmlPath)
        ' Entries are scanned in document order, and the Exit For keeps only the first match. If
        ' no entry matches, all four tabs stay empty and every panel shows the placeholder.
        For Each el In doc.Root.Elements
            If DateWrapper(CStr(el.Element("Date"))) = Request.Params("Timestamp") Then
                For Each child In el.Elements
                    Select Case child.Name.ToString()
                        Case "Date"
                            ' Passing Nothing for the Boolean hasChild gives False, so an empty
                            ' Date produces no row.
                            tabGeneral &= CellWrapper(child.Name.ToString(), child.Value.ToString(), Nothing)
                        Case "InerExceptionMessage"
                            ' HeaderWrapper with no name emits a rule and an empty bold tag, which
                            ' visually separates each exception section.
                            tabGeneral &= HeaderWrapper()
                            tabGeneral &= CellWrapper(child.Name.ToString(), child.Value.ToString(), Nothing)
                        Case "InerExceptionStackTrace"
                            tabGeneral &= HeaderWrapper()
                            tabGeneral &= CellWrapper(child.Name.ToString(), child.Value.ToString(), Nothing)
                        Case "Message"
                            tabGeneral &= HeaderWrapper()
                            tabGeneral &= CellWrapper(child.Name.ToString(), child.Value.ToString(), Nothing)
                        Case "StackTrace"
                            tabGeneral &= HeaderWrapper()
                            tabGeneral &= CellWrapper(child.Name.ToString(), child.Value.ToString(), Nothing)
                        Case "SiteInfo"
                            ' This branch expects both Title and Url children to be present.
                            tabGeneral &= HeaderWrapper(child.Name.ToString())
                            tabGeneral &= ChildCellWrapper(child.Element("Title").Name.ToString(), child.Element("Title").Value)
                            tabGeneral &= ChildCellWrapper(child.Element("Url").Name.ToString(), child.Element("Url").Value)
                        Case "Data"
                            tabGeneral &= HeaderWrapper(child.Name.ToString())
                            For Each subchild In child.Elements
                                ' Each item stores its data in Name and Value attributes rather
                                ' than text. ChildCellWrapper drops items with an empty value.
                                tabGeneral &= ChildCellWrapper(subchild.Attribute("Name").Value.ToString(), subchild.Attribute("Value").Value.ToString())
                            Next
                        Case "MailSettings"
                            tabGeneral &= HeaderWrapper(child.Name.ToString())
                            For Each subchild In child.Elements
                                tabGeneral &= ChildCellWrapper(subchild.Attribute("Name").Value.ToString(), subchild.Attribute("Value").Value.ToString())
                            Next
                        Case "ConfigSettings"
                            tabGeneral &= HeaderWrapper(child.Name.ToString())
                            For Each subchild In child.Elements
                                tabGeneral &= ChildCellWrapper(subchild.Attribute("Name").Value.ToString(), subchild.Attribute("Value").Value.ToString())
                            Next
                        Case "ConnectionString"
                            tabGeneral &= HeaderWrapper()
                            ' ConnectionString reads Name and Value from its own attributes, not
                            ' from children, and is shown as a top-level cell.
                            tabGeneral &= CellWrapper(child.Attribute("Name").Value.ToString(), child.Attribute("Value").Value.ToString())

                        Case "Request"
                            For Each subchild In child.Elements
                                ' Each Request subchild is a named group. HasElements forces the
                                ' group title to show even when its text is empty. Value here is
                                ' the concatenated text of all descendants, and the group's items
                                ' follow as indented rows.
                                tabRequest &= CellWrapper(subchild.Attribute("Name").Value.ToString, subchild.Value.ToString, subchild.HasElements)
                                For Each [sub] In subchild.Elements
                                    tabRequest &= ChildCellWrapper([sub].Attribute("Name").Value.ToString(), [sub].Attribute("Value").Value.ToString())
                                Next
                            Next
                        Case "Browser"
                            For Each subchild In child.Elements
                                ' Browser items form a flat, unindented list.
                                tabClientInfo &= CellWrapper(subchild.Attribute("Name").Value.ToString, subchild.Attribute("Value").Value.ToString, Nothing)
                            Next
                        Case "Session"
                            For Each subchild In child.Elements
                                Select Case subchild.Name.ToString()
                                    Case "SessionProperties"
                                        ' SessionProperties appears as a titled cell, while
                                        ' SessionVariables gets a header line. Subchildren with
                                        ' any other name are ignored.
                                        tabSessionInfo &= CellWrapper(subchild.Name.ToString, subchild.Value.ToString, subchild.HasElements)
                                        For Each [sub] In subchild.Elements
                                            tabSessionInfo &= ChildCellWrapper([sub].Attribute("Name").Value.ToString, [sub].Attribute("Value").Value.ToString)
                                        Next
                                    Case "SessionVariables"
                                        tabSessionInfo &= HeaderWrapper(subchild.Name.ToString)
                                        For Each [sub] In subchild.Elements
                                            tabSessionInfo &= ChildCellWrapper([sub].Attribute("Name").Value.ToString, [sub].Attribute("Value").Value.ToString)
                                        Next
                                End Select
                            Next
                    End Select
                Next
                Exit For
            End If
        Next
        ' The first panel uses the firstVTabPanelFreeHeight class and the other three use
        ' vTabPanelFreeHeight.
        Dim dTable = ""

        If tabGeneral <> "" Then
            dTable &= String.Format("<div id=""div_1"" class=""firstVTabPanelFreeHeight"">{0}</div>", tabGeneral)
        Else
            ' The placeholder text is spliced into the format string itself, so the empty tab
            ' argument fills no slot.
            dTable &= String.Format("<div id=""div_1"" class=""firstVTabPanelFreeHeight""><div style='height:90px;'><b>" & Resources.Resource.Admin_MasterPageAdmin_BugTracker_NoInfo.ToString() & "</b></div></div>", tabGeneral)
        End If

        If tabRequest <> "" Then
            dTable &= String.Format("<div id=""div_2"" class=""vTabPanelFreeHeight"">{0}</div>", tabRequest)
        Else
            dTable &= String.Format("<div id=""div_2"" class=""vTabPanelFreeHeight""><div style='height:90px;'><b>" & Resources.Resource.Admin_MasterPageAdmin_BugTracker_NoInfo.ToString() & "</b></div></div>", tabRequest)
        End If

        If tabClientInfo <> "" Then
            dTable &= String.Format("<div id=""div_3"" class=""vTabPanelFreeHeight"">{0}</div>", tabClientInfo)
        Else
            dTable &= String.Format("<div id=""div_3"" class=""vTabPanelFreeHeight""><div style='height:90px;'><b>" & Resources.Resource.Admin_MasterPageAdmin_BugTracker_NoInfo.ToString() & "</b></div></div>", tabClientInfo)
        End If

        If tabSessionInfo <> "" Then
            dTable &= String.Format("<div id=""div_4"" class=""vTabPanelFreeHeight"">{0}</div>", tabSessionInfo)
        Else
            dTable &= String.Format("<div id=""div_4"" class=""vTabPanelFreeHeight""><div style='height:90px;'><b>" & Resources.Resource.Admin_MasterPageAdmin_BugTracker_NoInfo.ToString() & "</b></div></div>", tabSessionInfo)
        End If

        Return dTable
    End Function
    ''' <summary>
    ''' TD pattern
    ''' </summary>
    Function CellWrapper(ByVal name As String, ByVal value As String, Optional ByVal hasChild As Boolean = False) As String
        ' When hasChild is True the row is emitted even with an empty value, so group titles still
        ' appear above their items. Otherwise an empty value yields no row at all.
        If hasChild Then
            Return String.Format("<table><tr><td style='width:300px; vertical-align:top;'><b>{0}</b></td><td>{1}</td></tr></table>", Server.HtmlEncode(name), Server.HtmlEncode(value))
        Else
            If value <> String.Empty Then
                Return String.Format("<table><tr><td style='width:300px; vertical-align:top;'><b>{0}</b></td><td>{1}</td></tr></table>", Server.HtmlEncode(name), Server.HtmlEncode(value))
            Else : Return String.Empty
            End If
        End If

    End Function

    ''' <summary>
    ''' Builds an indented row: 15px of padding plus a 285px name column lines up with CellWrapper's
    ''' 300px column. Both name and value are HTML-encoded.
    ''' </summary>
    Function ChildCellWrapper(ByVal name As String, ByVal value As String) As String
        If value = String.Empty Then
            Return String.Empty
        End If
        ' The __VIEWSTATE entry is never shown.
        If name = "__VIEWSTATE" Then
            Return String.Empty
        End If

        Dim nameHtml As String
        ' Names longer than 30 characters break after the 30th; a 45-character name shows 30
        ' characters, a line break, then 15. Each part is encoded separately, so the break never
        ' falls inside an entity.
        If name.Length > 30 Then
            nameHtml = Server.HtmlEncode(name.Substring(0, 30)) & "<br />" & Server.HtmlEncode(name.Substring(30))
        Else
            nameHtml = Server.HtmlEncode(name)
        End If
        Dim valueHtml As String = Server.HtmlEncode(value)
        ' Cookie values go into a 600px textarea. Encoding still applies, so the raw cookie text
        ' displays literally.
        If name = "HTTP_COOKIE" Then
            Return String.Format("<table ><tr><td style='width:285px; vertical-align:top; padding-left: 15px;'><b>{0}</b></td><td><textarea style=""width: 600px; overflow:auto; height: 100px; border: solid 1px black;"">{1}</textarea></td></tr></table>", nameHtml, valueHtml)
        Else
            ' Values up to 999 characters are shown inline. From 1000 characters on, they go into
            ' a bordered box 100px high that scrolls.
            If value.Length < 1000 Then
                Return String.Format("<table><tr><td style='width:285px; vertical-align:top; padding-left: 15px;'><b>{0}</b></td><td>{1}</td></tr></table>", nameHtml, valueHtml)
            Else
                Return String.Format("<table><tr><td style='width:285px; vertical-align:top; padding-left: 15px;'><b>{0}</b></td><td><div style=""overflow:auto; height: 100px; border: solid 1px black;"">{1}</div></td></tr></table>", nameHtml, valueHtml)
            End If
        End If

    End Function

    Function HeaderWrapper(Optional ByVal name As String = Nothing) As String
        ' The name is inserted without HTML encoding; callers pass element names or nothing. A
        ' Nothing name formats as an empty string.
        Return String.Format("<hr /><b>{0}</b>", name)
    End Function

    Protected Sub LinkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton.Click
        ' Any Type other than Internal, including a missing one, returns to BugTrackerOther.aspx.
        If Request.Params("Type") = "Internal" Then
            Response.Redirect("BugTracker.aspx")
        Else
            Response.Redirect("BugTrackerOther.aspx")
        End If
    End Sub
End Class
