' Lets an operator configure and run product-feed exports for one feed module at a time,
' identified by the ModuleId request value that OnLoad copies into ViewState on each request.
' OnLoad chooses the view: with no module it shows view 0, otherwise the settings view (1) or the
' history view (2). An export saves the form's settings through ExportFeed, records the tree's
' selections, and calls MakeExportFile, which reads those settings back, picks a generator by
' module name, writes a uniquely named file under the application folder and logs it in the
' history table. OnPreRender runs after the click handlers and reloads the stored selections into
' the category tree before binding. The history view lists logged files and can download them or
' delete them from disk and table.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Collections.Generic
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports LanvoLin
Imports LanvoLin.Catalog
Imports LanvoLin.Configuration
Imports System.Configuration

Partial Class Admin_ExportFeed
    Inherits System.Web.UI.Page

    Private _filePath As String = ""

    ''' <summary>
    ''' Runs early in the page lifecycle, before controls load, so the shared culture setup is in
    ''' place before any resource strings, such as the Kb label, are read.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Public ReadOnly Property FilePath() As String
        Get
            Return _filePath
        End Get
    End Property

    ''' <summary>
    ''' Reloads data for the view that has just become active; for index 0 it first copies ModuleId
    ''' into ViewState when present, so that LoadSettings and LoadModuleSettings read that module.
    ''' </summary>
    Public Sub MultiView1_ActiveViewChanged(sender As Object, e As EventArgs)
        Select Case MultiView1.ActiveViewIndex
            Case 0
                If (Request("ModuleId") IsNot Nothing) Then
                    ViewState.Item("ExportFeedModuleName") = Request("ModuleId")
                End If
                LoadSettings()
            Case 1
                LoadHistory()
        End Select
    End Sub

    ''' <summary>
    ''' Switches to the settings view, refills the tree and settings, then sets the tree's
    ''' ClearSelections flag; OnPreRender later pushes any stored selections back into the tree.
    ''' </summary>
    Public Sub SettingsLink_ClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        MultiView1.ActiveViewIndex = 1
        LoadSettings()
        CatalogDataTree.ClearSelections = True
    End Sub

    ''' <summary>
    ''' Switches to the history view (index 2) and fills the grid with this module's logged files.
    ''' </summary>
    Public Sub HistoryLink_ClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        MultiView1.ActiveViewIndex = 2
        LoadHistory()
    End Sub

    ''' <summary>
    ''' Gives the tree a fresh set of root categories, sets its ClearSelections flag and shows the
    ''' loaded message.
    ''' </summary>
    Public Sub SelectButton_ClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        ' Get root categories
        Dim rootCategories As Catalog.Category() = Catalog.GetRootCategories()

        ' Set relevant properties for the datatree with the loaded root categories
        CatalogDataTree.RootCategories = rootCategories

        ' Clear selections
        CatalogDataTree.ClearSelections = True
        DataLoadedLiteral.Visible = True
    End Sub

    ''' <summary>
    ''' Full export that replaces the module's stored selection. The order matters: the old rows are
    ''' deleted first so that the stored set equals the tree's current selection, and settings are
    ''' saved before MakeExportFile because it reads FileName and FileNameDirectory back through
    ''' GetModuleSetting.
    ''' </summary>
    Public Sub SaveSelectionsAndExportButton_ClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim moduleName As String = CType(ViewState("ExportFeedModuleName"), String)

        'Clear product|category selection in relation to this module
        Dim CleanupCommand As New SqlCommand("DELETE FROM [Settings].[ExportFeedSelectedProducts] " & "WHERE [ModuleName] = @ModuleName;")
        CleanupCommand.CommandType = CommandType.Text
        CleanupCommand.Parameters.Clear()
        CleanupCommand.Parameters.AddWithValue("@ModuleName", moduleName)
        ' A database error here is caught and ignored, so settings are still saved and the export
        ' still runs, even though old selection rows may remain.
        Try
            Dim connectionString As String = ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString
            Using myConnection As New SqlConnection(connectionString)
                CleanupCommand.Connection = myConnection
                myConnection.Open()
                CleanupCommand.ExecuteNonQuery()

                ' Reuses the same command and open connection; only the text changes, and
                ' @ModuleName stays bound, so the second delete targets the same module.
                CleanupCommand.CommandText = "DELETE FROM [Settings].[ExportFeedSelectedCategories] WHERE [ModuleName] = @ModuleName;"

                CleanupCommand.ExecuteNonQuery()
                myConnection.Close()
            End Using
        Catch ex As Exception
        End Try

        'Save export parameters for the module
        SaveModuleSettings(moduleName)

        'Save selected products and categories in DB
        For Each selectedProduct As Product In CatalogDataTree.SelectedProducts
            ' Each checked product is stored as selected under the ViewState module name, which is
            ' the same value as moduleName.
            ExportFeed.SetProductSelectionState(selectedProduct.ID, CType(ViewState("ExportFeedModuleName"), String), True)
        Next

        For Each selectedCategory As Category In CatalogDataTree.SelectedCategories
            ExportFeed.SetCategorySelectionState(selectedCategory.ID, CType(ViewState("ExportFeedModuleName"), String), True)
        Next

        'Export
        Dim exportFile As FileInfo = MakeExportFile(moduleName)
        'выдаем ссылку на скачивание готового файла
        Dim exportFilePath As String = ExportFeed.GetModuleSetting(moduleName, "FileNameDirectory") & "/" & exportFile.FileName
        ' The directory setting is the one SaveModuleSettings just stored, so the shown path
        ' matches where MakeExportFile wrote the file.
        filePathHolder.InnerText = exportFilePath
        ' The "../" prefix makes the link relative to the page's own folder.
        FileLink.HRef = "../" & exportFilePath
        ' The size is shown in whole kilobytes, rounded up. For example, 2500 bytes gives 2500 /
        ' 1024 = 2.44, which Ceiling turns into "prices.xml (3 Kb)" with the resource unit text.
        FileLink.InnerText = exportFile.FileName & " (" & Math.Ceiling(exportFile.FileLength / 1024).ToString() & " " & Resources.Resource.Admin_ExportFeed_Kb & ")"
        FileLink.Target = "blank"
        FileLinkBlock.Visible = True
        DataExportedLiteral.Visible = True
    End Sub

    ''' <summary>
    ''' One-off export that leaves the module's stored selection alone. The checked products are
    ''' stored under a temporary key made from the module name and a random suffix, and
    ''' MakeExportFile is given that key. Categories are not stored for this key.
    ''' </summary>
    Public Sub ExportButton_ClickHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim RandNumInst As New System.Random()
        Dim rndNum As Integer = RandNumInst.Next()
        Dim moduleName As String = CType(ViewState("ExportFeedModuleName"), String)

        SaveModuleSettings(moduleName)

        ' For example, module "Feed" with a random value of 837 gives "Feed.837". MakeExportFile
        ' splits this at the first dot back into "Feed" and ".837".
        Dim tempFeedModule As String = moduleName & "." & rndNum.ToString()

        For Each selectedProduct As Product In CatalogDataTree.SelectedProducts
            ExportFeed.SetProductSelectionState(selectedProduct.ID, tempFeedModule, True)
        Next

        Dim exportFile As FileInfo = MakeExportFile(tempFeedModule)
        'выдаем ссылку на скачивание готового файла
        Dim exportFilePath As String = ExportFeed.GetModuleSetting(moduleName, "FileNameDirectory") & "/" & exportFile.FileName
        filePathHolder.InnerText = exportFilePath
        FileLink.HRef = "../" & exportFilePath
        FileLink.InnerText = exportFile.FileName & " (" & Math.Ceiling(exportFile.FileLength / 1024).ToString() & " " & Resources.Resource.Admin_ExportFeed_Kb & ")"
        FileLink.Target = "blank"
        FileLinkBlock.Visible = True
        DataExportedLiteral.Visible = True
    End Sub

    ''' <summary>
    ''' Only the "date" column sorts. The grid's DataSource is not kept across postbacks, so the
    ''' cast relies on LoadHistory having set a DataTable earlier in the same request. The handler
    ''' flips e.SortDirection after applying the order it was given.
    ''' </summary>
    Public Sub HistoryDataGrid_SortingHandler(ByVal sender As Object, ByVal e As GridViewSortEventArgs)
        Select Case e.SortExpression
            Case "date"
                Dim DV As New DataView(CType(HistoryDataGrid.DataSource, DataTable))
                If e.SortDirection = SortDirection.Ascending Then
                    DV.Sort = "date ASC"
                    e.SortDirection = (SortDirection.Descending)
                Else
                    DV.Sort = "date DESC"
                    e.SortDirection = (SortDirection.Ascending)
                End If
                HistoryDataGrid.DataSource = DV
        End Select
    End Sub

    ''' <summary>
    ''' Fills the settings form from stored values only while the settings view (index 1) is active;
    ''' LoadSettings calls it only on the first request.
    ''' </summary>
    Private Sub LoadModuleSettings()
        If (MultiView1.ActiveViewIndex = 1) Then
            Dim moduleName As String = CType(ViewState("ExportFeedModuleName"), String)
            DatafeedTitleTextBox.Text = ExportFeed.GetModuleSetting(moduleName, "DatafeedTitle")
            DatafeedDescriptionTextBox.Text = ExportFeed.GetModuleSetting(moduleName, "DatafeedDescription")
            Dim fileName As String = ExportFeed.GetModuleSetting(moduleName, "FileName")
            If fileName IsNot Nothing Then
                ' Strips the extension because SaveModuleSettings appends "." and the module
                ' extension again. For example, "prices.xml" becomes "prices", and "a.b.xml"
                ' becomes "a.b", since the last dot is used.
                Dim dotIndex As Integer = fileName.LastIndexOf(".")
                If dotIndex <> -1 Then
                    FileNameTextBox.Text = fileName.Substring(0, fileName.LastIndexOf("."))
                Else
                    FileNameTextBox.Text = fileName
                End If
            End If

            Dim selectedCurrency As String = ExportFeed.GetModuleSetting(moduleName, "Currency")
            ' A stored currency that has since been deleted is not in the list and is not chosen.
            If selectedCurrency IsNot Nothing AndAlso CType(Session("Currency"), Currency.CurrencyDataTable).Any(Function(c) c.CurrencyISO3 = selectedCurrency) Then
                CurrencyListBox.SelectedValue = ExportFeed.GetModuleSetting(moduleName, "Currency")
            End If


            SalesNotesTextBox.Text = ExportFeed.GetModuleSetting(moduleName, "SalesNotes")


            ' The directory text starts as "Export/" and gets a per-module folder below. This same
            ' text is saved as FileNameDirectory, so it decides where the files are written.
            FileNameDirectory.Text = "Export/"

            ' Each module sets its file extension, its folder and which extra rows or warnings are
            ' visible. A name not listed leaves the directory as "Export/" and the extension
            ' empty.
            Select Case moduleName
                Case "YandexMarket"
                    FileNameExtLiteral.Text = "xml"
                    FileNameDirectory.Text &= "yandex_market"
                    recomendationLiteral.InnerHtml = Resources.Resource.Admin_ExportFeed_YandexRecomendation
                    SalesNotes.Visible = True
                Case "GoogleBase"
                    datafeedDescRow.Visible = True
                    datafeedNameRow.Visible = True
                    FileNameDirectory.Text &= "google_base"
                    FileNameExtLiteral.Text = "xml"
                    recomendationLiteral.InnerHtml = Resources.Resource.Admin_ExportFeed_GoogleRecomendation
                Case "PriceGrabber"
                    currencyWarning.Visible = True
                    MainCurrencyLiteral.Text = Resources.Resource.Admin_ExportFeed_UsdCurrencyString
                    FileNameDirectory.Text &= "price_grabber"
                    FileNameExtLiteral.Text = "csv"
                Case "ShoppingCom"
                    currencyWarning.Visible = True
                    FileNameDirectory.Text &= "shopping_com"
                    MainCurrencyLiteral.Text = Resources.Resource.Admin_ExportFeed_UsdCurrencyString
                    FileNameExtLiteral.Text = "csv"
                Case "YahooShopping"
                    currencyWarning.Visible = True
                    FileNameDirectory.Text &= "yahoo_shopping"
                    MainCurrencyLiteral.Text = Resources.Resource.Admin_ExportFeed_UsdCurrencyString
                    FileNameExtLiteral.Text = "txt"
                Case "Amazon"
                    currencyWarning.Visible = True
                    FileNameDirectory.Text &= "amazon"
                    MainCurrencyLiteral.Text = Resources.Resource.Admin_ExportFeed_UsdCurrencyString
                    FileNameExtLiteral.Text = "txt"
                Case "Shopzilla"
                    currencyWarning.Visible = True
                    FileNameDirectory.Text &= "shopzilla"
                    MainCurrencyLiteral.Text = Resources.Resource.Admin_ExportFeed_UsdCurrencyString
                    FileNameExtLiteral.Text = "txt"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reads this module's stored product rows and resolves each ProductId through
    ''' Catalog.GetProduct. It returns an empty array when there are no rows and Nothing when any
    ''' exception occurs; OnPreRender treats both the same way.
    ''' </summary>
    Private Function LoadSelectedProducts() As Product()
        ' Load current selected products
        Dim products As List(Of Product)
        Try
            Using DA As New Core.SQLDataAccess
                Dim cmd As SqlCommand = DA.cmd
                cmd.CommandType = CommandType.Text
                cmd.CommandText = "SELECT * FROM [Settings].[ExportFeedSelectedProducts] WHERE [ModuleName] = @moduleName"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@moduleName", ViewState("ExportFeedModuleName"))
                ' Only the local reference is cleared; DA.cmd still holds the configured command
                ' that is executed below.
                cmd = Nothing

                DA.cn.Open()

                products = New List(Of Product)
                Dim reader As SqlDataReader = DA.cmd.ExecuteReader()
                While reader.Read()
                    products.Add(Catalog.GetProduct(CType(reader("ProductId"), String)))
                End While

                Return products.ToArray()
            End Using
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as LoadSelectedProducts, for category rows resolved through
    ''' Catalog.GetCategory; it returns Nothing on any exception.
    ''' </summary>
    Private Function LoadSelectedCategories() As Category()
        ' Load current selected categories
        Dim categories As List(Of Category)
        Try
            Using DA As New Core.SQLDataAccess
                Dim cmd As SqlCommand = DA.cmd
                cmd.CommandType = CommandType.Text
                cmd.CommandText = "SELECT * FROM [Settings].[ExportFeedSelectedCategories] WHERE [ModuleName] = @moduleName"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@moduleName", ViewState("ExportFeedModuleName"))
                cmd = Nothing

                DA.cn.Open()

                categories = New List(Of Category)
                Dim reader As SqlDataReader = DA.cmd.ExecuteReader()
                While reader.Read()
                    categories.Add(Catalog.GetCategory(CType(reader("CategoryId"), String)))
                End While

                Return categories.ToArray()
            End Using
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Runs after the click handlers, so selections just saved by an export are what the tree
    ''' shows. The tree's selections are replaced only when the stored set is non-empty, and then
    ''' the whole page is bound.
    ''' </summary>
    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
        MyBase.OnPreRender(e)

        Dim selectedProducts As Product() = LoadSelectedProducts()
        If Not selectedProducts Is Nothing AndAlso selectedProducts.Length <> 0 Then
            CatalogDataTree.SelectedProducts = selectedProducts
        End If
        Dim selectedCategories As Category() = LoadSelectedCategories()
        If Not selectedCategories Is Nothing AndAlso selectedCategories.Length <> 0 Then
            CatalogDataTree.SelectedCategories = selectedCategories
        End If
        ' Binding here applies the data sources set earlier in the request, such as the currency
        ' list from LoadSettings and the history table from LoadHistory.
        Me.DataBind()
    End Sub

    ''' <summary>
    ''' Copies ModuleId into ViewState on every request that carries it. View 0 or 1 is forced to
    ''' the settings view, and view 2 reloads history. This happens before the base OnLoad raises
    ''' the Load event.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        If Request("ModuleId") Is Nothing Then
            MultiView1.ActiveViewIndex = 0
        Else
            ViewState("ExportFeedModuleName") = Request("ModuleId")

            Select Case MultiView1.ActiveViewIndex
                Case 0, 1
                    MultiView1.ActiveViewIndex = 1
                    LoadSettings()
                    Exit Select
                Case 2
                    LoadHistory()
                    Exit Select
            End Select
        End If
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' The tree is refilled on every request. The currency list and stored settings are loaded only
    ''' on the first request, so on postbacks the operator's edits in the form are kept.
    ''' </summary>
    Private Sub LoadSettings()
        'prepare categories from db category table for treeview
        Dim rootCategories As Catalog.Category() = Catalog.GetRootCategories()

        ' Set relevant properties for the datatree with the loaded root categories
        CatalogDataTree.RootCategories = rootCategories

        PageSubheader.Visible = True

        ModuleNameLiteral.Text = CType(ViewState("ExportFeedModuleName"), String)

        If Not IsPostBack Then
            CurrencyListBox.DataSource = Session("Currency")
            CurrencyListBox.DataTextField = "Name"
            CurrencyListBox.DataValueField = "CurrencyISO3"
            ' Clears any selection first; LoadModuleSettings then chooses the stored currency only
            ' if it is still in the session's currency table.
            CurrencyListBox.SelectedValue = Nothing


            LoadModuleSettings()
        End If
    End Sub

    ''' <summary>
    ''' Loads this module's history rows newest first. On a database error the table stays empty, so
    ''' the not-found message is shown.
    ''' </summary>
    Private Sub LoadHistory()
        Dim historyDT As New DataTable("history")

        Try
            Dim connectionString As String = ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString
            Using myConnection As New SqlConnection(connectionString)

                Dim cmd As New SqlCommand("SELECT * FROM [Settings].[ExportFeedHistory] WHERE [moduleName] = @moduleName ORDER BY [date] DESC;")
                cmd.CommandType = CommandType.Text
                cmd.Connection = myConnection
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@moduleName", ViewState("ExportFeedModuleName"))

                historyDT = New DataTable("history")

                Dim myDataAdapter As New SqlDataAdapter(cmd)
                ' Fill opens and closes the connection itself, so no explicit Open is needed.
                myDataAdapter.Fill(historyDT)
            End Using
        Catch ex As Exception
        End Try

        HistoryDataGrid.DataSource = historyDT
        HistoryDataGrid.DataMember = "history"

        If historyDT.Rows.Count = 0 Then
            FilesNotFound.Visible = True
        Else
            FilesNotFound.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Writes each form value back as a module setting. FileName gets its extension re-added, so
    ''' "prices" with "xml" is stored as "prices.xml".
    ''' </summary>
    Private Sub SaveModuleSettings(ByVal moduleName As String)
        ExportFeed.RefreshModuleSetting(moduleName, "DatafeedTitle", Me.DatafeedTitleTextBox.Text)
        ExportFeed.RefreshModuleSetting(moduleName, "DatafeedDescription", Me.DatafeedDescriptionTextBox.Text)
        ExportFeed.RefreshModuleSetting(moduleName, "FileName", Me.FileNameTextBox.Text & "." & Me.FileNameExtLiteral.Text)
        ExportFeed.RefreshModuleSetting(moduleName, "SalesNotes", Me.SalesNotesTextBox.Text)
        ExportFeed.RefreshModuleSetting(moduleName, "FileNameDirectory", Me.FileNameDirectory.Text)
        ExportFeed.RefreshModuleSetting(moduleName, "Currency", Me.CurrencyListBox.SelectedValue)
        ExportFeed.RefreshModuleSetting(moduleName, "DescriptionSelection", Me.DescriptionSelectListBox.SelectedValue)
    End Sub

    ''' <summary>
    ''' A module name with a dot is a temporary key from ExportButton_ClickHandler. Everything
    ''' before the first dot selects the settings and the generator, and the rest becomes the
    ''' modifier.
    ''' </summary>
    Private Function MakeExportFile(ByVal moduleName As String) As FileInfo
        ' For example, "Feed.837" gives an index of 4, a modifier of ".837" and the module name
        ' "Feed". A name without a dot gives -1, and no temp mode is used.
        Dim tempModuleName As Integer = moduleName.IndexOf(".")
        Dim tempModifier As String = ""
        If tempModuleName <> -1 Then
            tempModifier = moduleName.Substring(moduleName.IndexOf("."))
            moduleName = moduleName.Substring(0, tempModuleName)
        End If

        ' CreateDirectory does nothing if the folder already exists.
        Directory.CreateDirectory(Request.PhysicalApplicationPath & "/" & ExportFeed.GetModuleSetting(moduleName, "FileNameDirectory"))

        ' GetFileName drops any folder parts of the stored name, so the file always lands in the
        ' configured directory.
        Dim fileName As String = System.IO.Path.GetFileName(ExportFeed.GetModuleSetting(moduleName, "FileName"))
        'Check the filename is unique. If there is a file with the same name, add to the filename a consecutive number.
        If File.Exists(Request.PhysicalApplicationPath & "/" & ExportFeed.GetModuleSetting(moduleName, "FileNameDirectory") & "/" & fileName) Then
            Dim fileNameBody As String = fileName.Substring(0, fileName.LastIndexOf("."))
            Dim fileNameExtension As String = fileName.Substring(fileName.LastIndexOf("."), fileName.Length - fileName.LastIndexOf("."))
            Dim i As Integer = 2
            While File.Exists(Request.PhysicalApplicationPath & "/" & ExportFeed.GetModuleSetting(moduleName, "FileNameDirectory") & "/" & fileName)
                fileName = fileNameBody & "_" & i & fileNameExtension
                i += 1
            End While
        End If

        Dim filePathLast As String = Request.PhysicalApplicationPath & "/" & ExportFeed.GetModuleSetting(moduleName, "FileNameDirectory") & "/" & fileName
        ' CreateNew throws if a file with this name appears between the existence check and this
        ' call.
        Dim outStream As New FileStream(filePathLast, FileMode.CreateNew)
        Dim feedStream As New StreamWriter(outStream, Encoding.UTF8)
        'выбираем генератор строки
        Dim feedModule As ExportFeedModule = Nothing
        Select Case moduleName
            Case "YandexMarket"
                feedModule = New ExportFeedModuleYandex()
            Case "GoogleBase"
                feedModule = New ExportFeedModuleGoogleBase()
            Case "PriceGrabber"
                feedModule = New ExportFeedModulePriceGrabber()
            Case "ShoppingCom"
                feedModule = New ExportFeedModuleShoppingCom()
            Case "YahooShopping"
                feedModule = New ExportFeedModuleYahooShopping()
            Case "Amazon"
                feedModule = New ExportFeedModuleAmazon()
            Case "Shopzilla"
                feedModule = New ExportFeedModuleShopzilla()
        End Select
        ' For a temporary export, the generator is flagged with TempData and given the suffix, for
        ' example ".837".
        If tempModuleName <> -1 Then
            feedModule.TempData = True
            feedModule.TempModifier = tempModifier
        End If
        ' The whole feed is built as one string and written in a single call.
        feedStream.Write(feedModule.GetExportFeedString())
        feedStream.Flush()
        ' The length is read after Flush and before Close, so it counts every byte written,
        ' including the UTF-8 preamble that this StreamWriter encoding emits.
        Dim fileLength As Long = outStream.Length
        feedStream.Close()
        outStream.Close()
        Dim exportFilePath As String = ExportFeed.GetModuleSetting(moduleName, "FileNameDirectory") & "/" & fileName

        'save the file record in  Settings.ExportFeedHistory DB table
        Try
            Dim connectionString As String = ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString
            Using myConnection As New SqlConnection(connectionString)

                Dim cmd As New SqlCommand("INSERT INTO [Settings].[ExportFeedHistory] ([moduleName], [filePath], [fileLink], [date], [fileSize]) VALUES(@moduleName, @filePath, @fileLink, @date, @fileSize);")
                cmd.CommandType = CommandType.Text
                cmd.Connection = myConnection
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@moduleName", moduleName)
                cmd.Parameters.AddWithValue("@filePath", ExportFeed.GetModuleSetting(moduleName, "FileNameDirectory") & "/" & fileName)
                cmd.Parameters.AddWithValue("@fileLink", exportFilePath)
                cmd.Parameters.AddWithValue("@date", DateTime.Now)
                cmd.Parameters.AddWithValue("@fileSize", fileLength)
                myConnection.Open()
                cmd.ExecuteNonQuery()
                myConnection.Close()
            End Using
        Catch ex As Exception
        End Try

        Dim exportFile As New FileInfo
        With exportFile
            ' CInt narrows the Long length, so a file of 2 GiB or more would overflow here.
            .FileLength = CInt(fileLength)
            .FileName = fileName
        End With

        Return exportFile

    End Function

    ''' <summary>
    ''' Both commands read data bound earlier in this request. For a download, CommandArgument is a
    ''' row index into the history DataTable.
    ''' </summary>
    Public Sub HistoryDataGrid_RowCommandHandler(ByVal sender As Object, ByVal e As GridViewCommandEventArgs)
        Select Case e.CommandName
            Case "download"
                Response.ContentType = "application/download"
                Dim fullPath As String = Request.PhysicalApplicationPath & "/" & DirectCast(HistoryDataGrid.DataSource, DataTable).Rows(CInt(e.CommandArgument))("filePath")
                ' The name is taken from the last "/" to the end, keeping that slash. For example,
                ' "Export/x/prices.xml" gives "/prices.xml".
                Dim fileName As String = (fullPath.Substring(fullPath.LastIndexOf("/"), fullPath.Length - fullPath.LastIndexOf("/")))
                Response.AddHeader("Content-Disposition", "attachment; filename=" & fileName)
                Response.TransmitFile(fullPath)
                ' Response.End stops the page, so no page markup is appended to the transmitted
                ' file.
                Response.End()
                Exit Select
            Case "deleteFile"
                Dim idStr As String = CType(e.CommandArgument, String)
                ' The id is the text after the last underscore. For example, an argument of
                ' "file_42" gives 42.
                Dim id As Integer = CInt(idStr.Substring(idStr.LastIndexOf("_") + 1))

                Try
                    Dim connectionString As String = ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString
                    Using myConnection As New SqlConnection(connectionString)
                        'get filename to delete it from hard drive

                        Dim getFilePathCommand As New SqlCommand("SELECT * FROM [Settings].[ExportFeedHistory] WHERE [id] = @id")
                        getFilePathCommand.CommandType = CommandType.Text
                        getFilePathCommand.Connection = myConnection
                        getFilePathCommand.Parameters.Clear()
                        getFilePathCommand.Parameters.AddWithValue("@id", id)

                        Dim cmd As New SqlCommand("DELETE FROM [Settings].[ExportFeedHistory] WHERE [id] = @id")
                        cmd.CommandType = CommandType.Text
                        cmd.Connection = myConnection
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@id", id)
                        myConnection.Open()

                        ' The file path is read before the row is deleted, because the row is gone
                        ' afterwards.
                        Dim reader As SqlDataReader = getFilePathCommand.ExecuteReader()
                        Dim fullPath As String = ""
                        If reader.Read() Then
                            fullPath = Request.PhysicalApplicationPath & "/" & reader("filePath")
                        End If
                        reader.Close()

                        cmd.ExecuteNonQuery()
                        myConnection.Close()

                        ' The file is removed from disk only after its history row is deleted. Any
                        ' failure in this block is caught, and then the grid is not reloaded.
                        File.Delete(fullPath)

                        ' Rebinds the grid so the deleted entry disappears, and shows the
                        ' not-found message if no rows are left.
                        LoadHistory()
                    End Using
                Catch ex As Exception
                End Try

                Exit Select
        End Select
    End Sub
End Class
