' Stand-in for SQL Server's System.Data.SqlClient.SqlTransaction, compiled into the program: the
' members the program calls, handed on to a MySqlConnector transaction.
Namespace Global.System.Data.SqlClient

    Friend Class SqlTransaction
        Friend ReadOnly Transaccion As Global.MySqlConnector.MySqlTransaction

        Friend Sub New(transaccion As Global.MySqlConnector.MySqlTransaction)
            Me.Transaccion = transaccion
        End Sub

        Public Sub Commit()
            Transaccion.Commit()
        End Sub

        Public Sub Rollback()
            Transaccion.Rollback()
        End Sub
    End Class

End Namespace
