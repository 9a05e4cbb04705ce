' Recomputes the stored product count of every catalog category by walking the category tree down
' from its roots. RecalculateProductCounts opens one connection and one command and hands both to
' the recursive GetCategoryParentIDs. That method asks GetProductCount for leaf totals, sums them
' upward, and writes each level's total through UpdateCategoryProductCount. Every query reuses the
' same SqlCommand, so each step resets its text, type and parameters before executing. Failures
' are caught only in RecalculateProductCounts, which logs them and keeps a message for hasError
' and ErrorString; the two counters tally connection opens and executed statements.
Imports System.Data.SqlClient

Public Class ProductCounter
    '' Error Handling
    Private m_strError As String = ""
    ''' <summary>
    ''' True once any run has recorded an error; m_strError is only ever assigned, never cleared, so
    ''' this stays True for the life of the instance.
    ''' </summary>
    Public ReadOnly Property hasError() As Boolean
        Get
            Return m_strError <> ""
        End Get
    End Property

    Public ReadOnly Property ErrorString() As String
        Get
            Return m_strError
        End Get
    End Property

    '' Profiling
    Private m_ProfileIntCountCNOpen As Integer = 0
    ''' <summary>
    ''' Incremented after each reader, scalar or non-query statement this class runs, so a run's
    ''' total shows how many round trips the tree walk cost.
    ''' </summary>
    Private m_ProfileIntCountExecuteFired As Integer = 0
    Public ReadOnly Property Profiler_CountCNOpen() As Integer
        Get
            Return m_ProfileIntCountCNOpen
        End Get
    End Property

    Public ReadOnly Property Profiler_CountExecuteFired() As Integer
        Get
            Return m_ProfileIntCountExecuteFired
        End Get
    End Property

    ''' <summary>
    ''' Gets a leaf category's product count from a stored procedure and immediately writes it back
    ''' as that category's stored count, so the caller receives a total that is already persisted.
    ''' </summary>
    Private Function GetProductCount(ByRef cn As SqlConnection, ByRef cmd As SqlCommand, ByVal CategoryID As String) As ProductCountClass
        Dim pcc As New ProductCountClass
        With cmd
            .CommandText = "[Catalog].[sp_GetProductCountInCategory]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CategoryID", CategoryID)
            .Parameters.AddWithValue("@OfferType", "Продажа")
            ' CInt turns a Nothing result into 0, but a DBNull result makes it throw, and the
            ' exception travels up to the handler in RecalculateProductCounts.
            pcc.ProductCountAll = CInt(.ExecuteScalar)
            m_ProfileIntCountExecuteFired += 1
            ' ProductCountReal is still the constructor's 0 here, because nothing in this method
            ' sets it.
            UpdateCategoryProductCount(cn, cmd, CategoryID, pcc.ProductCountAll, pcc.ProductCountReal)
        End With
        Return pcc
    End Function

    ''' <summary>
    ''' Pair of running totals passed back up the recursion; the parameterless constructor zeroes
    ''' both.
    ''' </summary>
    Public Class ProductCountClass
        Public Sub New()
            ProductCountAll = 0
            ProductCountReal = 0
        End Sub

        Public Sub New(ByVal ProductCountAll As Integer, ByVal ProductCountReal As Integer)
            Me.ProductCountAll = ProductCountAll
            Me.ProductCountReal = ProductCountReal
        End Sub

        Public Property ProductCountAll() As Integer
        Public Property ProductCountReal() As Integer
    End Class
    ''' <summary>
    ''' Recursive function to add subtree products to ReturnValue
    ''' in this case ParentID is the CategroyItem (EnterpriseCatalogItem) Id (not the ProductID)
    ''' </summary>
    ''' <param name="cn"></param>
    ''' <param name="cmd"></param>
    ''' <param name="CategoryID"></param>
    ''' <param name="intAlreadyFoundProduct"></param>
    ''' <returns>количество найденных коллекций продуктов, чтобы не делать дополнительных запросов, позволяет 
    ''' Определить папки в которых один продукт может быть в нескольких, чтобы не бегать по этим папкам еще раз------- </returns>
    Public Function GetCategoryParentIDs(ByRef cn As SqlConnection, ByRef cmd As SqlCommand, ByVal CategoryID As String, ByVal intAlreadyFoundProduct As ProductCountClass) As ProductCountClass
        ' pcc accumulates this category's total across its children. Worked example: root R has
        ' children A and B, A has leaves A1 (3) and A2 (4), and B is a leaf (5). The call for A
        ' recurses and stores A = 7, B goes straight to GetProductCount and stores 5, and R stores
        ' 7 + 5 = 12.
        Dim ItemProductCount As New ProductCountClass
        Dim pcc As New ProductCountClass
        With cmd
            .CommandText = "SELECT [ID] FROM [Catalog].[Category] WHERE [ParentCategory] = @CategoryID"
            .CommandType = CommandType.Text
            .Parameters.Clear()
            ' A Nothing ID is sent as an empty string, so it matches categories whose
            ' ParentCategory is empty.
            .Parameters.AddWithValue("@CategoryID", If(CategoryID, ""))
            'Добавляем корни и подкорни к лидирующему корню
            Dim ReadedCatItemTable As List(Of String) = New List(Of String)
            Dim dr As SqlDataReader = .ExecuteReader
            m_ProfileIntCountExecuteFired += 1
            While dr.Read
                ReadedCatItemTable.Add(dr("ID").ToString().Trim())
            End While
            ' The reader must be closed before the same connection runs another statement, since a
            ' SqlConnection allows one open reader at a time unless multiple active result sets
            ' are enabled.
            dr.Close()
            ' A category with no children is itself a leaf, so its own products are counted; this
            ' covers a root with no subcategories.
            If ReadedCatItemTable.Count = 0 Then
                ''Если нет подкорней у корня, просто добавляем все продукты лежащие 
                ItemProductCount = New ProductCountClass
                ItemProductCount = GetProductCount(cn, cmd, CategoryID)
                pcc.ProductCountAll += ItemProductCount.ProductCountAll
                pcc.ProductCountReal += ItemProductCount.ProductCountReal
            Else
                For Each item As String In ReadedCatItemTable
                    ' Text, type and parameters are reset on every pass because the previous
                    ' iteration's recursion or GetProductCount left the shared command set to
                    ' another statement.
                    .CommandText = "SELECT COUNT([ID]) AS COUNTID FROM [Catalog].[Category] WHERE [ParentCategory] = @CategoryID"
                    .CommandType = CommandType.Text
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@CategoryID", item)
                    ' Children with their own children recurse; childless ones are counted
                    ' directly, which saves a recursive call and its child-ID query.
                    If CInt(.ExecuteScalar) <> 0 Then
                        ItemProductCount = New ProductCountClass
                        ItemProductCount = GetCategoryParentIDs(cn, cmd, item, pcc)
                        pcc.ProductCountAll += ItemProductCount.ProductCountAll
                        pcc.ProductCountReal += ItemProductCount.ProductCountReal
                    Else
                        ItemProductCount = New ProductCountClass
                        ItemProductCount = GetProductCount(cn, cmd, item)
                        pcc.ProductCountAll += ItemProductCount.ProductCountAll
                        pcc.ProductCountReal += ItemProductCount.ProductCountReal
                    End If
                    ' Accounts for the ExecuteScalar issued at the start of this iteration.
                    m_ProfileIntCountExecuteFired += 1
                Next
            End If
        End With
        ' Runs only after all children are summed, so a parent's total is written after every
        ' descendant's.
        Me.UpdateCategoryProductCount(cn, cmd, CategoryID, pcc.ProductCountAll, pcc.ProductCountReal)
        Return pcc
    End Function

    ''' <summary>
    ''' Update Procedure for Category.ProductCount field 
    ''' </summary>
    ''' <param name="cn"></param>
    ''' <param name="cmd"></param>
    ''' <param name="strCategoryID"></param>
    ''' <param name="intProductCount"></param>
    ''' <param name="intProductCountReal"></param>        
    Private Sub UpdateCategoryProductCount( _
                 ByRef cn As SqlConnection, _
                 ByRef cmd As SqlCommand, _
                 ByVal strCategoryID As String, _
                 ByVal intProductCount As Integer, _
                 ByVal intProductCountReal As Integer _
           )
        ' Writes one category's total on the caller's connection without a transaction, so totals
        ' written before a later failure stay stored.
        With cmd
            .CommandText = "[Catalog].[sp_UpdateCategoryProductCount]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CategoryID", strCategoryID)
            .Parameters.AddWithValue("@ProductsCount", intProductCount)
            .ExecuteNonQuery()
            m_ProfileIntCountExecuteFired += 1
        End With
    End Sub

    Public Sub RecalculateProductCounts()

        ' Created outside Try so the Catch block can still close it; closing happens in both paths
        ' rather than in a Finally.
        Dim cn As SqlConnection = New SqlConnection(LanvoLin.Connection.GetConnectionString())
        Try
            Dim ReadedCatItemTable As List(Of String) = New List(Of String)
            cn.Open()
            m_ProfileIntCountCNOpen += 1
            Dim cmdHelper As New SqlCommand
            With cmdHelper
                .Connection = cn
                ' Roots are categories whose ParentCategory is the text '0', and each root starts
                ' its own recursive walk.
                .CommandText = "SELECT [ID] FROM [Catalog].[Category] WHERE [ParentCategory] = N'0'"
                .CommandType = CommandType.Text
                Dim dr As SqlDataReader = .ExecuteReader
                m_ProfileIntCountExecuteFired += 1
                While dr.Read
                    ReadedCatItemTable.Add(dr("ID").ToString().Trim())
                End While
                ' Closed before the recursion reuses cmdHelper on the same connection.
                dr.Close()
                .Parameters.Clear()
            End With
            Dim pcc As New ProductCountClass
            For Each item As String In ReadedCatItemTable
                ' The returned totals are discarded because every level has already written its
                ' own total to the database.
                GetCategoryParentIDs(cn, cmdHelper, item, New ProductCountClass)
            Next
            cn.Close()
        Catch ex As Exception
            cn.Close()
            LanvoLin.Core.Debug.LogError(ex, True)
            m_strError = "Error: " & ex.Message & " at RecalculateProductCounts"
        End Try
    End Sub
End Class
