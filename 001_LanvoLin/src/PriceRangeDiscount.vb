' Returns the percentage discount for an order total from a table of price thresholds, using
' either the table given at construction or one passed to the shared overload.
Imports System
Imports System.Data.SqlClient

Public Class PriceRangeDiscount
    Private _Table As OrderPriceDiscount.OrderPriceDiscountDataTable

    Public Sub New(ByVal data As OrderPriceDiscount.OrderPriceDiscountDataTable)
        _Table = data
    End Sub

    ''' <summary>
    ''' Keeps the percent of the last row whose PriceRange is strictly below the price, so rows must
    ''' be ordered by ascending threshold. For example, with rows 100→5 and 500→10, a price of 600
    ''' gives 10, 300 gives 5, and exactly 100 gives 0.
    ''' </summary>
    Public Function GetDiscount(ByVal price As Decimal) As Decimal
        Dim discount As Decimal = 0
        For Each row As OrderPriceDiscount.OrderPriceDiscountRow In _Table
            If (price > row.PriceRange) Then
                discount = row.PercentDiscount
            End If
        Next
        Return discount
    End Function

    Public Shared Function GetDiscount(ByVal table As OrderPriceDiscount.OrderPriceDiscountDataTable, ByVal price As Decimal) As Decimal
        Dim discount As Decimal = 0
        For Each row As OrderPriceDiscount.OrderPriceDiscountRow In table
            If (price > row.PriceRange) Then
                discount = row.PercentDiscount
            End If
        Next
        Return discount
    End Function

End Class
