Partial Class EmployeeInput
    Inherits TellaNex.Common.Forms.InputLogBaseForm

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '필수 구성 요소입니다. Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

End Class
