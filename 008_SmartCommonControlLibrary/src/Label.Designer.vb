<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Label
    Inherits System.Windows.Forms.Label

#Region "Disposeメソッドをオーバーライドしてコンポーネントの後処理を行いコンポーネントの一覧をクリーンアップする。"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer
#End Region

#Region " Windows フォーム デザイナで必要です。"
    'Windows フォーム デザイナが必要とします。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub
#End Region

End Class
