Imports System.Data.SqlClient
Imports LanvoLin.Core

Namespace Modules.Payment

    Public Class Settings

        Public Sub New()
        End Sub

#Region "Methods"

        Public Shared Function ReadPaymentSettings(ByVal strModuleKey As String, ByVal strSettingKey As String) As String
            Dim ret As String = ""

            Dim objConnection As New SqlConnection
            Dim objCommand As New SqlCommand

            Try
                objConnection.ConnectionString = Connection.GetConnectionString()
                With objCommand
                    .Connection = objConnection
                    .CommandText = "[Settings].[sp_GetModuleSettings_ByModuleKey]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ModuleStringID", strModuleKey)
                    .Parameters.AddWithValue("@PaymentStringSettingID", strSettingKey)
                End With

                objConnection.Open()

                ' ExecuteScalar returns Nothing when there is no row, and that passes through as
                ' Nothing. A DBNull value fails the conversion to String and is caught, so the
                ' result is "".
                ret = objCommand.ExecuteScalar()
                objConnection.Close()
            Catch ex As Exception
                ' Any failure is logged with both keys, and the caller gets "" instead of an
                ' exception.
                Debug.LogError(ex, strModuleKey, strSettingKey)
                ret = ""
            Finally
                ' This runs after success or failure. Closing a connection that is already closed
                ' is allowed.
                objConnection.Close()
            End Try

            Return ret
        End Function

        Public Shared Function SetPaymentSettings(ByVal moduleKey As String, ByVal key As String, ByVal value As String) As Boolean
            Dim ret As Boolean = True
            Dim objConnection As New SqlConnection
            Dim objCommand As New SqlCommand
            Dim paymentModuleID As Integer = 0

            Try
                objConnection.ConnectionString = Connection.GetConnectionString()
                With objCommand
                    .Connection = objConnection
                    ' One open connection serves both procedure calls.
                    objConnection.Open()


                    '*****************************************
                    '   GET MODULE ID BY MODULE KEY           *
                    '*****************************************
                    .CommandText = "[Settings].[sp_GetModuleIDByModuleStringID]"
                    .CommandType = CommandType.StoredProcedure
                    ' The command object is reused, so the old parameters must be cleared.
                    ' Otherwise @ModuleStringID would still be sent to the update.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ModuleStringID", moduleKey)
                    ' If no module matches, Nothing converts to 0 and the update still runs with
                    ' ID 0.
                    paymentModuleID = .ExecuteScalar()


                    '*******************************
                    '   UPDATE Data               *
                    '*******************************
                    .CommandText = "[Settings].[sp_UpdatePaymentModuleSettingValue]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@PaymentModuleID", paymentModuleID)
                    .Parameters.AddWithValue("@PaymentStringSettingID", key)
                    .Parameters.AddWithValue("@SettingValue", value)
                    .ExecuteNonQuery()
                    objConnection.Close()

                End With
            Catch ex As Exception
                ' Returns False on any exception in the lookup or the update. Otherwise the result
                ' stays True.
                ret = False
                Debug.LogError(ex, moduleKey, key, value)
            Finally
                objConnection.Close()
            End Try

            Return ret
        End Function

#End Region

    End Class

End Namespace
