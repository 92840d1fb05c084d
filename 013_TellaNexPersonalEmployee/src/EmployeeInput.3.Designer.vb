Option Strict Off
Option Explicit On

Partial Class EmployeeInput
    Inherits TellaNex.Common.Forms.InputLogBaseForm
#Region "Windows フォーム デザイナで生成されたコード "
    Friend WithEvents lblBirthdayTitle As System.Windows.Forms.Label
    Friend WithEvents lblFamilyNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtBirthday As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtFirstName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeIDTitle As System.Windows.Forms.Label
    Friend WithEvents lblNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblNameKanaTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeNoTitle As System.Windows.Forms.Label
    Friend WithEvents lblFirstNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtFamilyNameKana As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents flpSex As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rdoSex1 As Smart.Common.ControlLibrary.RadioButton
    Friend WithEvents rdoSex2 As Smart.Common.ControlLibrary.RadioButton
    Friend WithEvents txtFirstNameKana As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtFamilyName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblSexTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmploymentClassTitle As System.Windows.Forms.Label
    Friend WithEvents txtAddressOther As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtAddressNO As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblAddressTitle As System.Windows.Forms.Label
    Friend WithEvents lblZipCodeTitle As System.Windows.Forms.Label
    Friend WithEvents lblAddress1Title As System.Windows.Forms.Label
    Friend WithEvents lblAddress2Title As System.Windows.Forms.Label
    Friend WithEvents lblAddress3Title As System.Windows.Forms.Label
    Friend WithEvents lblTelephoneTitle As System.Windows.Forms.Label
    Friend WithEvents txtCity As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblAllPrefecturesTitle As System.Windows.Forms.Label
    Friend WithEvents txtZipCode As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtMailAddress As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lblPortableTitle As System.Windows.Forms.Label
    Friend WithEvents lblMailTitle As System.Windows.Forms.Label
    Friend WithEvents lblMailPortableTitle As System.Windows.Forms.Label
    Friend WithEvents lblMailHouseTitle As System.Windows.Forms.Label
    Friend WithEvents picPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblPhotoTitle As System.Windows.Forms.Label
    Friend WithEvents btnReference As System.Windows.Forms.Button
    Friend WithEvents tabHistoryInfomation As System.Windows.Forms.TabControl
    Friend WithEvents tbpSchoolHistory As System.Windows.Forms.TabPage
    Friend WithEvents tbpCompanyHistory As System.Windows.Forms.TabPage
    Friend WithEvents txtSchoolTiming As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtSchoolName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnSchoolHistoryDelete As System.Windows.Forms.Button
    Friend WithEvents btnSchoolHistoryEntry As System.Windows.Forms.Button
    Friend WithEvents lstSchoolHistory As System.Windows.Forms.ListBox
    Friend WithEvents lblSchoolClassTitle As System.Windows.Forms.Label
    Friend WithEvents lblSchoolTimingTitle As System.Windows.Forms.Label
    Friend WithEvents lblSchoolNameTitle As System.Windows.Forms.Label
    Friend WithEvents tabQualificationInfo As System.Windows.Forms.TabControl
    Friend WithEvents tbpQualification As System.Windows.Forms.TabPage
#End Region
End Class
