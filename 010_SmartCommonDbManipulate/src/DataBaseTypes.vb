''' <summary>
''' データベースの種類(設定ファイルの DataBaseType に名前で書かれる)
''' </summary>
Public Enum DataBaseTypes
    SqlServer
    OleDb
End Enum

''' <summary>
''' 取得したデータに付ける列の名前
''' </summary>
Public Class DbDataSource
    Public ReadOnly Property RowStateName() As String
        Get
            Return "RowState"
        End Get
    End Property
End Class
