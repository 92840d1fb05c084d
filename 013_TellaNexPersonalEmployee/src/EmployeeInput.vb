' Holds the field declarations and private state of an employee input form derived from
' InputLogBaseForm; as a partial class, its other parts fill in the layout and the logic. The
' controls centre on three history lists (school, company and work), each with a ContextMenuStrip
' of edit, delete and delete-all items. Around them sit fields for the employee number, employment
' class, prefecture, work timing and section or post names. Every part of a partial class compiles
' into one type, so the private constant, edit mode, employee DataSet and employee ID declared
' here are shared by all of the form's methods.
Imports TellaNex.Common.Forms
Imports TellaNex.Common.Utility
Imports TellaNex.Business
Imports Smart.Common.ClassLibrary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EmployeeInput
    Inherits TellaNex.Common.Forms.InputLogBaseForm

    ''' <summary>
    ''' Each control is declared WithEvents, so Handles clauses in any part of this class bind to
    ''' it, and assigning a new control to one of these fields moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents lstQualificationID As System.Windows.Forms.ListBox
    Friend WithEvents lstSchoolName As System.Windows.Forms.ListBox
    Friend WithEvents lstCompanyName As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Each history context menu is followed by its own three ToolStripMenuItem fields, one each
    ''' for edit, delete and delete-all.
    ''' </summary>
    Friend WithEvents cmsSchoolHistory As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSchoolHistoryEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSchoolHistoryDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSchoolHistoryAllDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboSchoolClass As Smart.Common.ControlLibrary.ComboBox
    Friend WithEvents cboCompanyClass As Smart.Common.ControlLibrary.ComboBox
    Friend WithEvents lstQualificationDelete As System.Windows.Forms.ListBox
    Friend WithEvents txtEmployeeNo As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtEmploymentClassName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnEmploymentClassSearch As System.Windows.Forms.Button
    Friend WithEvents txtPrefecture As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents tabWork As System.Windows.Forms.TabControl
    Friend WithEvents tbpWorkHistory As System.Windows.Forms.TabPage
    Friend WithEvents lstWorkHistory As System.Windows.Forms.ListBox
    Friend WithEvents lblWorkTiming As System.Windows.Forms.Label
    Friend WithEvents lblWorkClassTitle As System.Windows.Forms.Label
    Friend WithEvents txtWorkTiming As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents btnWorkHistoryDelete As System.Windows.Forms.Button
    Friend WithEvents btnWorkHistoryEntry As System.Windows.Forms.Button
    Friend WithEvents lblSectionNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblPostNameTitle As System.Windows.Forms.Label
    Friend WithEvents lblPostName As System.Windows.Forms.Label
    ''' <summary>
    ''' The five section-name labels are separate fields rather than an array, so code that fills
    ''' them must refer to each one by name.
    ''' </summary>
    Friend WithEvents lblSectionName1 As System.Windows.Forms.Label
    Friend WithEvents lblSectionName2 As System.Windows.Forms.Label
    Friend WithEvents lblSectionName3 As System.Windows.Forms.Label
    Friend WithEvents lblSectionName4 As System.Windows.Forms.Label
    Friend WithEvents lblSectionName5 As System.Windows.Forms.Label
    Friend WithEvents cboWorkClass As Smart.Common.ControlLibrary.ComboBox
    Friend WithEvents cmsCompanyHistory As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiCompanyHistoryEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCompanyHistoryDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCompanyHistoryAllDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsWorkHistory As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiWorkHistoryEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWorkHistoryDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWorkHistoryAllDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblEmploymentClassID As System.Windows.Forms.Label
    Friend WithEvents lstWorkHistoryDelete As System.Windows.Forms.ListBox
    ''' <summary>
    ''' The work history controls follow the same pattern as the qualification ones: a main list
    ''' with separate ID and delete ListBox fields beside it.
    ''' </summary>
    Friend WithEvents lstWorkHistoryID As System.Windows.Forms.ListBox

#Region "定数"

    ''' <summary>入力最大件数</summary>
    Private Const EntryLimit As Integer = 5

#End Region

#Region "内部変数"

    ''' <summary>編集モード</summary>
    Private m_editMode As DataRowState

    ''' <summary>人員データ</summary>
    Private m_employeeData As DataSet

    ''' <summary>人員ID</summary>
    Private m_employeeID As Decimal

    ''' <summary>住所分割文字</summary>
    Private Const separator As Char = Chr(8)

#End Region

End Class
