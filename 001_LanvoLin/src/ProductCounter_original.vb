' Recomputes the number of sale offers for every catalog category, counting the category itself
' plus all of its descendants, and stores each total through a stored procedure.
' RecalculateProductCounts drives the work: it loads all category IDs, then for each one refills
' the shared categoryIDs list by recursive lookup, sums per-category counts from GetProductCount,
' and writes the result with UpdateCategory. Every helper opens and closes its own connection.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Public Class ProductCounter_original
    ''' <summary>
    ''' Working list for the category currently being recalculated; RecalculateProductCounts clears
    ''' it and seeds it with that category before GetCategoryParentIDs appends descendants.
    ''' </summary>
    Private categoryIDs As New List(Of String)

    ''' <summary>
    ''' Runs the count procedure twice on one connection, once per offer type value, clearing the
    ''' parameters between runs so the second call does not carry the first call's parameters.
    ''' </summary>
    Private Function GetProductCount(ByVal CategoryID As String) As CategoryOffers
        Dim r As New CategoryOffers
        Dim cn As New SqlConnection(LanvoLin.Connection.GetConnectionString)
        cn.Open()
        Try
            Dim cm As New SqlCommand
            With cm
                .Connection = cn
                .CommandText = "[Catalog].[sp_GetProductCountInCategory]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", CategoryID)
                .Parameters.AddWithValue("@OfferType", "Продажа")
                r.Sale = CInt(.ExecuteScalar)

                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", CategoryID)
                .Parameters.AddWithValue("@OfferType", "Аренда")
                r.Rent = CInt(.ExecuteScalar)
            End With
        Finally
            cn.Close()
        End Try
        Return r
    End Function


    ''' <summary>
    ''' Appends every category whose ParentCategory equals CategoryID and recurses depth-first into
    ''' each one before reading the next row. A tree of depth n therefore keeps n connections and
    ''' readers open at once, and a cycle in ParentCategory would recurse without end.
    ''' </summary>
    Private Sub GetCategoryParentIDs(ByVal CategoryID As String)
        Dim cn As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString)
        cn.Open()
        Try
            Dim cm As New SqlCommand
            With cm
                .Connection = cn
                .CommandText = "SELECT ID FROM Catalog.Category WHERE ParentCategory = @ParentCategory"
                .Parameters.AddWithValue("@ParentCategory", CategoryID)
                Using dr As SqlDataReader = .ExecuteReader
                    While dr.Read
                        categoryIDs.Add(CStr(dr("ID")))
                        GetCategoryParentIDs(CStr(dr("ID")))
                    End While
                    dr.Close()
                End Using
            End With
        Finally
            cn.Close()
        End Try
    End Sub
    Private Sub UpdateCategory(ByVal CategoryID As String, ByVal ProductCount As Integer)
        Dim cn As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString)
        cn.Open()
        Dim cm As New SqlCommand
        With cm
            .Connection = cn
            .CommandText = "[Catalog].[sp_UpdateCategoryProductCount]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@CategoryID", CategoryID)
            .Parameters.AddWithValue("@ProductsCount", ProductCount)
            .ExecuteNonQuery()
        End With
        cn.Close()
    End Sub
    ''' <summary>
    ''' All IDs are read into memory and the connection is closed before the loop, so no reader
    ''' stays open while the per-category helpers run.
    ''' </summary>
    Public Sub RecalculateProductCounts()
        Dim allCategoryIDs As New List(Of String)
        Dim cn As New SqlClient.SqlConnection(LanvoLin.Connection.GetConnectionString)
        cn.Open()
        Dim cm As New SqlCommand
        With cm
            .Connection = cn
            .CommandText = "SELECT * FROM [Catalog].[view_GetCategoryIDs]"
            Dim dr As SqlDataReader = .ExecuteReader
            While dr.Read
                allCategoryIDs.Add(CStr(dr("ID")))
            End While
            dr.Close()
        End With
        cn.Close()

        For Each CategoryID As String In allCategoryIDs
            categoryIDs.Clear()
            categoryIDs.Add(CategoryID)
            ' For a category A with child B and grandchild C, the list becomes A, B, C, and A's
            ' stored count is the sum of the sale counts of all three.
            GetCategoryParentIDs(CategoryID)

            Dim sProductCount As Integer = 0
            Dim rProductCount As Integer = 0
            For Each curCategoryID As String In categoryIDs
                sProductCount += GetProductCount(curCategoryID).Sale
                rProductCount += GetProductCount(curCategoryID).Rent
            Next
            ' The sale total is passed to the procedure as @ProductsCount.
            UpdateCategory(CategoryID, sProductCount)
        Next

    End Sub

    ''' <summary>
    ''' Pair of counts returned by GetProductCount; the parameterless constructor leaves both at 0.
    ''' </summary>
    Public Class CategoryOffers
        Private _Sale As Integer
        Private _Rent As Integer
        Public Property Sale() As Integer
            Get
                Return _Sale
            End Get
            Set(ByVal Value As Integer)
                _Sale = Value
            End Set
        End Property
        Public Property Rent() As Integer
            Get
                Return _Rent
            End Get
            Set(ByVal Value As Integer)
                _Rent = Value
            End Set
        End Property
        Public Sub New()

        End Sub
        Public Sub New(ByVal Sale As Integer, ByVal Rent As Integer)
            _Sale = Sale
            _Rent = Rent
        End Sub
    End Class
End Class
