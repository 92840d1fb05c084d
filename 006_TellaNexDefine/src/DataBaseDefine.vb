' Describes the database tables as nested classes of constants. Each table class gives its
' Japanese logical name, its physical name, a logical and physical name for each column, a width
' for each column and its key columns. Two shared functions in each table class copy the physical
' names into new string arrays: one holds every column in declaration order, the other holds only
' the primary key. Some table classes also define alias members, a table-name constant and
' ColumnDefine fields. ColumnDefine converts to String implicitly, so these aliases can be used
' anywhere a physical column name is expected. dvSection and dvPost reuse column names from other
' table classes under their own literal table names.
Option Strict On
Option Explicit On

Partial Public Class DataBaseDefine
    '************************************************************************************************
    '▽テーブル定義 資格：mtQualification
    '***********************************************************************************************
    Public Class mtQualification
        ''' <summary>
        ''' The logical name is the Japanese label. Every alias member at the end of this class is
        ''' built from TablePhysicalName or a ColPhy constant, never from a logical name, so editing
        ''' a label here cannot change a table or column name used elsewhere.
        ''' </summary>
        Public Const TableLogicalName As String = "資格"
        Public Const TablePhysicalName As String = "mtQualification"

        '資格ＩＤ
        Public Const ColLogQualificationID As String = "資格ＩＤ"
        ''' <summary>
        ''' Each ColLog/ColPhy pair maps one column. The Key constant and the ColumnDefine alias
        ''' read the ColPhy value through the constant, so renaming a physical column means changing
        ''' only this one value.
        ''' </summary>
        Public Const ColPhyQualificationID As String = "QualificationID"
        '名称
        Public Const ColLogQualificationName As String = "名称"
        Public Const ColPhyQualificationName As String = "QualificationName"
        '認定団体
        Public Const ColLogAuthorizeGroup As String = "認定団体"
        Public Const ColPhyAuthorizeGroup As String = "AuthorizeGroup"
        '有効開始日
        Public Const ColLogEffectiveStartDate As String = "有効開始日"
        Public Const ColPhyEffectiveStartDate As String = "EffectiveStartDate"
        '有効終了日
        Public Const ColLogEffectiveEndDate As String = "有効終了日"
        Public Const ColPhyEffectiveEndDate As String = "EffectiveEndDate"
        ''' <summary>
        ''' One width constant for each ColPhy column. Nothing in this class enforces these limits,
        ''' so any code that checks input length must read them itself.
        ''' </summary>
        Public Const LenQualificationID As Integer = 10
        Public Const LenQualificationName As Integer = 40
        Public Const LenAuthorizeGroup As Integer = 40
        ''' <summary>
        ''' 8 is the length of the yyyyMMdd form in the trailing note: 4 digits of year, 2 of month
        ''' and 2 of day. The end date below uses the same width and format.
        ''' </summary>
        Public Const LenEffectiveStartDate As Integer = 8              '西暦年月日（yyyyMMdd）
        Public Const LenEffectiveEndDate As Integer = 8                '西暦年月日（yyyyMMdd）
        '===================================================================
        Public Const KeyQualificationID As String = ColPhyQualificationID


        ''' <summary>
        ''' Creates a new ArrayList on every call and copies it into a String array, so each caller
        ''' gets its own array and can change it without affecting later calls. The order is the
        ''' order of the Add calls: index 0 is QualificationID and index 4 is EffectiveEndDate.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            ' The Catch only rethrows with a bare Throw, which keeps the original stack trace. The
            ' Finally clears the local after the return value has already been computed. Neither
            ' step changes the array the caller receives.
            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyQualificationID)

                colList.Add(ColPhyQualificationName)
                colList.Add(ColPhyAuthorizeGroup)
                colList.Add(ColPhyEffectiveStartDate)
                colList.Add(ColPhyEffectiveEndDate)

                ' ArrayList.ToArray(Type) returns a plain Array. Under Option Strict On the
                ' narrowing to String() must be written with CType. It cannot fail here because
                ' every element added is a String constant.
                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' Returns only the primary key columns. For this table that is one element,
        ''' QualificationID, the same string as KeyQualificationID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyQualificationID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Only the ID and the name have ColumnDefine aliases. AuthorizeGroup and the two effective
        ''' dates are reachable only through their ColPhy constants.
        ''' </summary>
        Public Shared ReadOnly QualificationID As New ColumnDefine(ColPhyQualificationID)
        Public Shared ReadOnly QualificationName As New ColumnDefine(ColPhyQualificationName)
    End Class
    '************************************************************************************************
    '△テーブル定義 資格：mtQualification
    '***********************************************************************************************

    '************************************************************************************************
    '▽テーブル定義 操作者：mtOperator		Ver.3.0
    '***********************************************************************************************
    Public Class mtOperator
        ''' <summary>
        ''' Same layout as mtQualification. The logical name 操作者 is shared with mtOperator1, so only
        ''' TablePhysicalName tells the two table classes apart.
        ''' </summary>
        Public Const TableLogicalName As String = "操作者"
        Public Const TablePhysicalName As String = "mtOperator"

        '操作者ＩＤ
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        '名称
        Public Const ColLogOperatorName As String = "名称"
        Public Const ColPhyOperatorName As String = "OperatorName"
        'ログインＩＤ
        Public Const ColLogAccountID As String = "ログインＩＤ"
        Public Const ColPhyAccountID As String = "AccountID"
        'パスワード
        Public Const ColLogAccountPassword As String = "パスワード"
        Public Const ColPhyAccountPassword As String = "AccountPassword"
        '権限
        Public Const ColLogAuthority As String = "権限"
        ''' <summary>
        ''' Authority is one character wide (LenAuthority = 1), the same width that mtForm gives its
        ''' own Authority column of the same physical name.
        ''' </summary>
        Public Const ColPhyAuthority As String = "Authority"
        '===================================================================
        Public Const LenOperatorID As Integer = 10
        Public Const LenOperatorName As Integer = 40
        Public Const LenAccountID As Integer = 20
        Public Const LenAccountPassword As Integer = 20
        Public Const LenAuthority As Integer = 1
        '===================================================================
        Public Const KeyOperatorID As String = ColPhyOperatorID


        ''' <summary>
        ''' Returns five names in this order: OperatorID, OperatorName, AccountID, AccountPassword,
        ''' Authority. Each call returns a new array.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyOperatorID)

                colList.Add(ColPhyOperatorName)
                colList.Add(ColPhyAccountID)
                colList.Add(ColPhyAccountPassword)
                colList.Add(ColPhyAuthority)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' The key is OperatorID alone, so the array always has one element equal to KeyOperatorID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyOperatorID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' Name and TableName both equal TablePhysicalName, so either spelling gives the same table
        ''' name. This Name is a String constant and is unrelated to the Name field of ColumnDefine.
        ''' </summary>
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Shared ReadOnly fields are created once, when the class is first initialized. Each
        ''' ColumnDefine keeps one physical name and, through its widening conversion, can be used
        ''' as a plain String.
        ''' </summary>
        Public Shared ReadOnly AccountID As New ColumnDefine(ColPhyAccountID)
        Public Shared ReadOnly AccountPassword As New ColumnDefine(ColPhyAccountPassword)
        Public Shared ReadOnly Authority As New ColumnDefine(ColPhyAuthority)
        Public Shared ReadOnly OperatorID As New ColumnDefine(ColPhyOperatorID)
        Public Shared ReadOnly OperatorName As New ColumnDefine(ColPhyOperatorName)
        ''' <summary>
        ''' RowState is not one of the five columns returned by GetColumnNameArray. Its name comes
        ''' from ConstantDefine, not from a ColPhy constant of this class.
        ''' </summary>
        Public Shared ReadOnly RowState As New ColumnDefine(ConstantDefine.ColPhyRowState)
    End Class
    '************************************************************************************************
    '△テーブル定義 操作者：mtOperator		Ver.3.0
    '***********************************************************************************************

    ' dtMtOperator は mtOperator の別名（DataAccess から使う）
    Public Class dtMtOperator
        Inherits mtOperator
    End Class

    '************************************************************************************************
    '▽テーブル定義 操作者：mtOperator1		Ver.3.0
    '***********************************************************************************************
    Public Class mtOperator1
        ''' <summary>
        ''' Same columns, widths and key as mtOperator, but under the physical name mtOperator1. It
        ''' has no alias members, so TableName, Name and the ColumnDefine fields cannot be reached
        ''' through this class.
        ''' </summary>
        Public Const TableLogicalName As String = "操作者"
        Public Const TablePhysicalName As String = "mtOperator1"

        '操作者ＩＤ
        Public Const ColLogOperatorID As String = "操作者ＩＤ"
        Public Const ColPhyOperatorID As String = "OperatorID"
        '名称
        Public Const ColLogOperatorName As String = "名称"
        Public Const ColPhyOperatorName As String = "OperatorName"
        'ログインＩＤ
        Public Const ColLogAccountID As String = "ログインＩＤ"
        Public Const ColPhyAccountID As String = "AccountID"
        'パスワード
        Public Const ColLogAccountPassword As String = "パスワード"
        Public Const ColPhyAccountPassword As String = "AccountPassword"
        '権限
        Public Const ColLogAuthority As String = "権限"
        Public Const ColPhyAuthority As String = "Authority"
        '===================================================================
        Public Const LenOperatorID As Integer = 10
        Public Const LenOperatorName As Integer = 40
        Public Const LenAccountID As Integer = 20
        Public Const LenAccountPassword As Integer = 20
        Public Const LenAuthority As Integer = 1
        '===================================================================
        Public Const KeyOperatorID As String = ColPhyOperatorID


        ''' <summary>
        ''' Returns the same five names in the same order as mtOperator.GetColumnNameArray, because
        ''' the ColPhy values of the two classes are identical strings.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyOperatorID)

                colList.Add(ColPhyOperatorName)
                colList.Add(ColPhyAccountID)
                colList.Add(ColPhyAccountPassword)
                colList.Add(ColPhyAuthority)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding OperatorID, the same as KeyOperatorID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyOperatorID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

    End Class
    '************************************************************************************************
    '△テーブル定義 操作者：mtOperator1		Ver.3.0
    '***********************************************************************************************

    '************************************************************************************************
    '▽テーブル定義 採点基準：mtMarkStandard
    '***********************************************************************************************
    Public Class mtMarkStandard
        ''' <summary>
        ''' The key MarkStandard is one character wide. mtMarkEvaluation and mtTest each have a
        ''' column with the same physical name and the same width of 1.
        ''' </summary>
        Public Const TableLogicalName As String = "採点基準"
        Public Const TablePhysicalName As String = "mtMarkStandard"

        '採点基準区分
        Public Const ColLogMarkStandard As String = "採点基準区分"
        Public Const ColPhyMarkStandard As String = "MarkStandard"
        '名称
        Public Const ColLogMarkStandardName As String = "名称"
        Public Const ColPhyMarkStandardName As String = "MarkStandardName"
        '採点モード
        Public Const ColLogMarkMode As String = "採点モード"
        Public Const ColPhyMarkMode As String = "MarkMode"
        '===================================================================
        Public Const LenMarkStandard As Integer = 1
        Public Const LenMarkStandardName As Integer = 40
        ''' <summary>
        ''' MarkMode is also one character wide, like the key, while the name allows 40.
        ''' </summary>
        Public Const LenMarkMode As Integer = 1
        Public Const KeyMarkStandard As String = ColPhyMarkStandard


        ''' <summary>
        ''' Returns three names in this order: MarkStandard, MarkStandardName, MarkMode. This class
        ''' has no TableName or ColumnDefine aliases.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyMarkStandard)

                colList.Add(ColPhyMarkStandardName)
                colList.Add(ColPhyMarkMode)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding MarkStandard.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyMarkStandard)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

    End Class

    '************************************************************************************************
    '▽テーブル定義 採点基準評価：mtMarkEvaluation
    '***********************************************************************************************
    Public Class mtMarkEvaluation
        ''' <summary>
        ''' The only table in this file with a two-column key: MarkStandard followed by
        ''' MarkEvaluationID, each with its own Key constant.
        ''' </summary>
        Public Const TableLogicalName As String = "採点基準評価"
        Public Const TablePhysicalName As String = "mtMarkEvaluation"

        '採点基準区分
        Public Const ColLogMarkStandard As String = "採点基準区分"
        Public Const ColPhyMarkStandard As String = "MarkStandard"
        '採点基準ＩＤ
        Public Const ColLogMarkEvaluationID As String = "採点基準ＩＤ"
        Public Const ColPhyMarkEvaluationID As String = "MarkEvaluationID"
        '評価
        Public Const ColLogEvaluation As String = "評価"
        Public Const ColPhyEvaluation As String = "Evaluation"
        '===================================================================
        Public Const LenMarkStandard As Integer = 1
        Public Const LenMarkEvaluationID As Integer = 10
        ''' <summary>
        ''' Evaluation allows 4, narrower than the 10 allowed for MarkEvaluationID and wider than
        ''' the 1 allowed for MarkStandard.
        ''' </summary>
        Public Const LenEvaluation As Integer = 4
        '===================================================================
        Public Const KeyMarkStandard As String = ColPhyMarkStandard
        Public Const KeyMarkEvaluationID As String = ColPhyMarkEvaluationID


        ''' <summary>
        ''' Both key columns come first, in the same order as in GetKeyColumnNameArray, so the first
        ''' two entries of this array match that array and Evaluation is at index 2.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyMarkStandard)
                colList.Add(ColPhyMarkEvaluationID)

                colList.Add(ColPhyEvaluation)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' Returns two names, MarkStandard at index 0 and MarkEvaluationID at index 1. Code that
        ''' pairs key values with these names by position must supply the values in this order.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyMarkStandard)
                colList.Add(ColPhyMarkEvaluationID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
    End Class

    '************************************************************************************************
    '▽テーブル定義 環境設定：mtEnvironment
    '***********************************************************************************************
    Public Class mtEnvironment
        ''' <summary>
        ''' Three columns: a key of width 10 and two columns of width 255, the widest limit used in
        ''' this file.
        ''' </summary>
        Public Const TableLogicalName As String = "環境設定"
        Public Const TablePhysicalName As String = "mtEnvironment"

        '環境ＩＤ
        Public Const ColLogEnvironmentID As String = "環境ＩＤ"
        Public Const ColPhyEnvironmentID As String = "EnvironmentID"
        '環境項目
        Public Const ColLogEnvironmentItem As String = "環境項目"
        Public Const ColPhyEnvironmentItem As String = "EnvironmentItem"
        '設定値
        Public Const ColLogEnvironmentSet As String = "設定値"
        Public Const ColPhyEnvironmentSet As String = "EnvironmentSet"
        '===================================================================
        Public Const LenEnvironmentID As Integer = 10
        Public Const LenEnvironmentItem As Integer = 255
        Public Const LenEnvironmentSet As Integer = 255
        '===================================================================
        Public Const KeyEnvironmentID As String = ColPhyEnvironmentID


        ''' <summary>
        ''' Returns EnvironmentID, EnvironmentItem and EnvironmentSet, in that order.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyEnvironmentID)

                colList.Add(ColPhyEnvironmentItem)
                colList.Add(ColPhyEnvironmentSet)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding EnvironmentID. This class has no TableName or
        ''' ColumnDefine aliases.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyEnvironmentID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

    End Class
    '************************************************************************************************
    '▽テーブル定義 画面：mtForm
    '***********************************************************************************************
    Public Class mtForm
        ''' <summary>
        ''' The key FormID is 10 wide. Authority uses the same physical name and the same width of 1
        ''' as in mtOperator.
        ''' </summary>
        Public Const TableLogicalName As String = "画面"
        Public Const TablePhysicalName As String = "mtForm"

        '画面ＩＤ
        Public Const ColLogFormID As String = "画面ＩＤ"
        Public Const ColPhyFormID As String = "FormID"
        '名称
        Public Const ColLogFormName As String = "名称"
        Public Const ColPhyFormName As String = "FormName"
        '権限
        Public Const ColLogAuthority As String = "権限"
        Public Const ColPhyAuthority As String = "Authority"
        Public Const LenFormID As Integer = 10
        Public Const LenFormName As Integer = 40
        Public Const LenAuthority As Integer = 1
        '===================================================================
        Public Const KeyFormID As String = ColPhyFormID


        ''' <summary>
        ''' Returns FormID, FormName and Authority, in that order, in a new array.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyFormID)

                colList.Add(ColPhyFormName)
                colList.Add(ColPhyAuthority)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding FormID, the same as KeyFormID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyFormID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
    End Class

    '************************************************************************************************
    '▽テーブル定義 試験：mtTest
    '***********************************************************************************************
    Public Class mtTest
        ''' <summary>
        ''' The TestClass and MarkStandard columns have the same physical names and widths as the
        ''' keys of mtTestClass and mtMarkStandard.
        ''' </summary>
        Public Const TableLogicalName As String = "試験"
        Public Const TablePhysicalName As String = "mtTest"

        '試験ＩＤ
        Public Const ColLogTestID As String = "試験ＩＤ"
        Public Const ColPhyTestID As String = "TestID"
        '名称
        Public Const ColLogTestName As String = "名称"
        Public Const ColPhyTestName As String = "TestName"
        '略称
        Public Const ColLogTestShortName As String = "略称"
        Public Const ColPhyTestShortName As String = "TestShortName"
        '試験分類区分
        Public Const ColLogTestClass As String = "試験分類区分"
        Public Const ColPhyTestClass As String = "TestClass"
        '採点基準区分
        Public Const ColLogMarkStandard As String = "採点基準区分"
        Public Const ColPhyMarkStandard As String = "MarkStandard"
        '===================================================================
        Public Const LenTestID As Integer = 10
        Public Const LenTestName As Integer = 40
        ''' <summary>
        ''' TestShortName allows only 4, a tenth of the 40 allowed for TestName.
        ''' </summary>
        Public Const LenTestShortName As Integer = 4
        Public Const LenTestClass As Integer = 1
        Public Const LenMarkStandard As Integer = 1
        '===================================================================
        Public Const KeyTestID As String = ColPhyTestID


        ''' <summary>
        ''' Returns five names: TestID first, then TestName, TestShortName, TestClass and
        ''' MarkStandard.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyTestID)

                colList.Add(ColPhyTestName)
                colList.Add(ColPhyTestShortName)
                colList.Add(ColPhyTestClass)
                colList.Add(ColPhyMarkStandard)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding TestID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyTestID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TABLE_NAME As String = TablePhysicalName
        ''' <summary>
        ''' This class names its table constant TABLE_NAME, not TableName, so code that uses
        ''' TableName on other classes must use this spelling here. The ColumnDefine aliases cover
        ''' only the ID and the name.
        ''' </summary>
        Public Shared ReadOnly TestID As New ColumnDefine(ColPhyTestID)
        Public Shared ReadOnly TestName As New ColumnDefine(ColPhyTestName)
    End Class
    '************************************************************************************************
    '▽テーブル定義 試験分類：mtTestClass
    '***********************************************************************************************
    Public Class mtTestClass
        ''' <summary>
        ''' Two columns: a one-character key TestClass and a name of 40.
        ''' </summary>
        Public Const TableLogicalName As String = "試験分類"
        Public Const TablePhysicalName As String = "mtTestClass"

        '試験分類区分
        Public Const ColLogTestClass As String = "試験分類区分"
        Public Const ColPhyTestClass As String = "TestClass"
        '名称
        Public Const ColLogTestClassName As String = "名称"
        Public Const ColPhyTestClassName As String = "TestClassName"
        '===================================================================
        Public Const LenTestClass As Integer = 1
        Public Const LenTestClassName As Integer = 40
        '===================================================================
        Public Const KeyTestClass As String = ColPhyTestClass


        ''' <summary>
        ''' Returns TestClass then TestClassName.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyTestClass)

                colList.Add(ColPhyTestClassName)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding TestClass. This class has no alias members.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyTestClass)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

    End Class
    '************************************************************************************************
    '△テーブル定義 試験分類：mtTestClass	Ver.3.0
    '***********************************************************************************************
    '************************************************************************************************
    '▽テーブル定義 勤務地：mtDutyPlace
    '***********************************************************************************************
    Public Class mtDutyPlace
        ''' <summary>
        ''' Four columns: a key of 10, then ZipCode and Prefecture of 8 each and City of 60.
        ''' </summary>
        Public Const TableLogicalName As String = "勤務地"
        Public Const TablePhysicalName As String = "mtDutyPlace"

        '勤務地ＩＤ
        Public Const ColLogDutyPlaceID As String = "勤務地ＩＤ"
        Public Const ColPhyDutyPlaceID As String = "DutyPlaceID"
        '郵便番号
        Public Const ColLogZipCode As String = "郵便番号"
        Public Const ColPhyZipCode As String = "ZipCode"
        '都道府県
        Public Const ColLogPrefecture As String = "都道府県"
        Public Const ColPhyPrefecture As String = "Prefecture"
        '市町村
        Public Const ColLogCity As String = "市町村"
        Public Const ColPhyCity As String = "City"
        '===================================================================
        Public Const LenDutyPlaceID As Integer = 10
        Public Const LenZipCode As Integer = 8
        Public Const LenPrefecture As Integer = 8
        Public Const LenCity As Integer = 60
        '===================================================================
        Public Const KeyDutyPlaceID As String = ColPhyDutyPlaceID


        ''' <summary>
        ''' Returns DutyPlaceID, ZipCode, Prefecture and City, in that order.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyDutyPlaceID)

                colList.Add(ColPhyZipCode)
                colList.Add(ColPhyPrefecture)
                colList.Add(ColPhyCity)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding DutyPlaceID. This class has no TableName or ColumnDefine
        ''' aliases.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyDutyPlaceID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

    End Class
    '************************************************************************************************
    '▽テーブル定義 役職：mtPost
    '***********************************************************************************************
    Public Class mtPost
        ''' <summary>
        ''' Two columns: PostID (10) as the key and PostName (40). dvPost reuses both physical
        ''' names.
        ''' </summary>
        Public Const TableLogicalName As String = "役職"
        Public Const TablePhysicalName As String = "mtPost"

        '役職ＩＤ
        Public Const ColLogPostID As String = "役職ＩＤ"
        Public Const ColPhyPostID As String = "PostID"
        '役職名
        Public Const ColLogPostName As String = "役職名"
        Public Const ColPhyPostName As String = "PostName"
        Public Const LenPostID As Integer = 10
        Public Const LenPostName As Integer = 40
        '===================================================================
        Public Const KeyPostID As String = ColPhyPostID


        ''' <summary>
        ''' Returns PostID then PostName.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyPostID)

                colList.Add(ColPhyPostName)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding PostID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyPostID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' As in mtOperator, both Name and TableName give the physical table name.
        ''' </summary>
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' These two ColumnDefine aliases are the same physical names that dvPost reads from
        ''' mtPost's ColPhy constants.
        ''' </summary>
        Public Shared ReadOnly PostID As New ColumnDefine(ColPhyPostID)
        Public Shared ReadOnly PostName As New ColumnDefine(ColPhyPostName)
    End Class
    '************************************************************************************************
    '▽テーブル定義 部署：mtSection
    '***********************************************************************************************
    Public Class mtSection
        ''' <summary>
        ''' The widest key-plus-name layout in this file: one ID, five numbered name columns and two
        ''' more ID columns.
        ''' </summary>
        Public Const TableLogicalName As String = "部署"
        Public Const TablePhysicalName As String = "mtSection"

        '部署ＩＤ
        Public Const ColLogSectionID As String = "部署ＩＤ"
        Public Const ColPhySectionID As String = "SectionID"
        '部署名１
        Public Const ColLogSectionName1 As String = "部署名１"
        ''' <summary>
        ''' SectionName1 to SectionName5 are separate columns of 40 each, not rows. Each has its own
        ''' Len constant.
        ''' </summary>
        Public Const ColPhySectionName1 As String = "SectionName1"
        '部署名２
        Public Const ColLogSectionName2 As String = "部署名２"
        Public Const ColPhySectionName2 As String = "SectionName2"
        '部署名３
        Public Const ColLogSectionName3 As String = "部署名３"
        Public Const ColPhySectionName3 As String = "SectionName3"
        '部署名４
        Public Const ColLogSectionName4 As String = "部署名４"
        Public Const ColPhySectionName4 As String = "SectionName4"
        '部署名５
        Public Const ColLogSectionName5 As String = "部署名５"
        Public Const ColPhySectionName5 As String = "SectionName5"
        '責任者ＩＤ
        Public Const ColLogMainID As String = "責任者ＩＤ"
        ''' <summary>
        ''' MainID and SubID are 10 wide, the same width as SectionID and as OperatorID in
        ''' mtOperator.
        ''' </summary>
        Public Const ColPhyMainID As String = "MainID"
        '副責任者ＩＤ
        Public Const ColLogSubID As String = "副責任者ＩＤ"
        Public Const ColPhySubID As String = "SubID"


        Public Const LenSectionID As Integer = 10
        Public Const LenSectionName1 As Integer = 40
        Public Const LenSectionName2 As Integer = 40
        Public Const LenSectionName3 As Integer = 40
        Public Const LenSectionName4 As Integer = 40
        Public Const LenSectionName5 As Integer = 40
        Public Const LenMainID As Integer = 10
        Public Const LenSubID As Integer = 10
        '===================================================================
        Public Const KeySectionID As String = ColPhySectionID


        ''' <summary>
        ''' Returns eight names: index 0 is SectionID, indexes 1 to 5 are SectionName1 to
        ''' SectionName5, index 6 is MainID and index 7 is SubID.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhySectionID)

                colList.Add(ColPhySectionName1)
                colList.Add(ColPhySectionName2)
                colList.Add(ColPhySectionName3)
                colList.Add(ColPhySectionName4)
                colList.Add(ColPhySectionName5)
                colList.Add(ColPhyMainID)
                colList.Add(ColPhySubID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding SectionID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhySectionID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const Name As String = TablePhysicalName
        ''' <summary>
        ''' Name and TableName both give mtSection.
        ''' </summary>
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Holds Const copies of all eight physical names. Because they are compile-time constants,
        ''' they can be used where only constants are allowed, such as other Const declarations or
        ''' attribute arguments, which the ColumnDefine fields cannot.
        ''' </summary>
        Public Class MainColumns
            Public Const SectionID As String = ColPhySectionID
            Public Const SectionName1 As String = ColPhySectionName1
            Public Const SectionName2 As String = ColPhySectionName2
            Public Const SectionName3 As String = ColPhySectionName3
            Public Const SectionName4 As String = ColPhySectionName4
            Public Const SectionName5 As String = ColPhySectionName5
            Public Const MainID As String = ColPhyMainID
            Public Const SubID As String = ColPhySubID
        End Class
        ''' <summary>
        ''' ColumnDefine aliases exist for SectionID and the five names but not for MainID or SubID.
        ''' Those two are reachable through MainColumns or their ColPhy constants.
        ''' </summary>
        Public Shared ReadOnly SectionID As New ColumnDefine(ColPhySectionID)
        Public Shared ReadOnly SectionName1 As New ColumnDefine(ColPhySectionName1)
        Public Shared ReadOnly SectionName2 As New ColumnDefine(ColPhySectionName2)
        Public Shared ReadOnly SectionName3 As New ColumnDefine(ColPhySectionName3)
        Public Shared ReadOnly SectionName4 As New ColumnDefine(ColPhySectionName4)
        Public Shared ReadOnly SectionName5 As New ColumnDefine(ColPhySectionName5)
    End Class

    '************************************************************************************************
    '▽テーブル定義 雇用区分：mtEmploymentClass
    '***********************************************************************************************
    Public Class mtEmploymentClass
        ''' <summary>
        ''' Two columns: the ID (10) as the key and the name (40). The logical column label is
        ''' 雇用区分名称.
        ''' </summary>
        Public Const TableLogicalName As String = "雇用区分"
        Public Const TablePhysicalName As String = "mtEmploymentClass"

        '雇用区分ＩＤ
        Public Const ColLogEmploymentClassID As String = "雇用区分ＩＤ"
        Public Const ColPhyEmploymentClassID As String = "EmploymentClassID"
        '雇用区分名
        Public Const ColLogEmploymentClassName As String = "雇用区分名称"
        Public Const ColPhyEmploymentClassName As String = "EmploymentClassName"
        Public Const LenEmploymentClassID As Integer = 10
        Public Const LenEmploymentClassName As Integer = 40
        '===================================================================
        Public Const KeyEmploymentClassID As String = ColPhyEmploymentClassID


        ''' <summary>
        ''' Returns EmploymentClassID then EmploymentClassName.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyEmploymentClassID)

                colList.Add(ColPhyEmploymentClassName)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding EmploymentClassID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyEmploymentClassID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function


        '===================================================================
        ' DataAccess から使う別名（表名 = TablePhysicalName、列 = ColPhy*）
        Public Const TableName As String = TablePhysicalName
        ''' <summary>
        ''' Aliases for both columns, so every column of this table has a ColumnDefine here.
        ''' </summary>
        Public Shared ReadOnly EmploymentClassID As New ColumnDefine(ColPhyEmploymentClassID)
        Public Shared ReadOnly EmploymentClassName As New ColumnDefine(ColPhyEmploymentClassName)
    End Class

    '************************************************************************************************
    '▽テーブル定義 雇用条件：mtEmploymentCondition
    '***********************************************************************************************
    Public Class mtEmploymentCondition
        ''' <summary>
        ''' The largest table in this file, with seventeen columns. Every width is 255 except the ID
        ''' (10) and the name (40). This class has no TableName or ColumnDefine aliases.
        ''' </summary>
        Public Const TableLogicalName As String = "雇用条件"
        Public Const TablePhysicalName As String = "mtEmploymentCondition"

        '雇用条件ＩＤ
        Public Const ColLogEmploymentConditionID As String = "雇用条件ＩＤ"
        Public Const ColPhyEmploymentConditionID As String = "EmploymentConditionID"
        '雇用条件名
        Public Const ColLogEmploymentConditionName As String = "雇用条件名"
        Public Const ColPhyEmploymentConditionName As String = "EmploymentConditionName"
        '就業場所
        Public Const ColLogDutyPlace As String = "就業場所"
        Public Const ColPhyDutyPlace As String = "DutyPlace"
        '従事すべき業務に関する事項
        Public Const ColLogDutyDetails As String = "従事すべき業務に関する事項"
        Public Const ColPhyDutyDetails As String = "DutyDetails"
        '始業時刻
        Public Const ColLogStartTime As String = "始業時刻"
        ''' <summary>
        ''' StartTime, EndTime and BreakTime are 255 wide like the free-text columns, not fixed to a
        ''' time format the way the yyyyMMdd dates of mtQualification are.
        ''' </summary>
        Public Const ColPhyStartTime As String = "StartTime"
        '終業時刻
        Public Const ColLogEndTime As String = "終業時刻"
        Public Const ColPhyEndTime As String = "EndTime"
        '休憩時間
        Public Const ColLogBreakTime As String = "休憩時間"
        Public Const ColPhyBreakTime As String = "BreakTime"
        '休日
        Public Const ColLogHoliday As String = "休日"
        Public Const ColPhyHoliday As String = "Holiday"
        '休暇
        Public Const ColLogHolidayCondition As String = "休暇"
        Public Const ColPhyHolidayCondition As String = "HolidayCondition"
        '就業時転換に関する事項
        Public Const ColLogChangeCondition As String = "就業時転換に関する事項"
        Public Const ColPhyChangeCondition As String = "ChangeCondition"
        '賃金の決定
        Public Const ColLogSalaryCondition As String = "賃金の決定"
        Public Const ColPhySalaryCondition As String = "SalaryCondition"
        '計算の方法
        Public Const ColLogCalcCondition As String = "計算の方法"
        Public Const ColPhyCalcCondition As String = "CalcCondition"
        '賃金の締切
        Public Const ColLogSplitCondition As String = "賃金の締切"
        Public Const ColPhySplitCondition As String = "SplitCondition"
        '支払時期
        Public Const ColLogPayCondition As String = "支払時期"
        Public Const ColPhyPayCondition As String = "PayCondition"
        '退職事項
        Public Const ColLogRetireCondition As String = "退職事項"
        Public Const ColPhyRetireCondition As String = "RetireCondition"
        '労働契約の期間
        Public Const ColLogPeriodCondition As String = "労働契約の期間"
        Public Const ColPhyPeriodCondition As String = "PeriodCondition"
        '所定労働時間を超える労働の有無
        Public Const ColLogOverWorkCondition As String = "所定労働時間を超える労働の有無"
        Public Const ColPhyOverWorkCondition As String = "OverWorkCondition"

        ''' <summary>
        ''' The Len constants are declared in the same order as the columns, so the Nth constant
        ''' gives the width of the Nth entry returned by GetColumnNameArray.
        ''' </summary>
        Public Const LenEmploymentConditionID As Integer = 10
        Public Const LenEmploymentConditionName As Integer = 40
        Public Const LenDutyPlace As Integer = 255
        Public Const LenDutyDetails As Integer = 255
        Public Const LenStartTime As Integer = 255
        Public Const LenEndTime As Integer = 255
        Public Const LenBreakTime As Integer = 255
        Public Const LenHoliday As Integer = 255
        Public Const LenHolidayCondition As Integer = 255
        Public Const LenChangeCondition As Integer = 255
        Public Const LenSalaryCondition As Integer = 255
        Public Const LenCalcCondition As Integer = 255
        Public Const LenSplitCondition As Integer = 255
        Public Const LenPayCondition As Integer = 255
        Public Const LenRetireCondition As Integer = 255
        Public Const LenPeriodCondition As Integer = 255
        Public Const LenOverWorkCondition As Integer = 255
        '===================================================================
        Public Const KeyEmploymentConditionID As String = ColPhyEmploymentConditionID


        ''' <summary>
        ''' Returns seventeen names in declaration order. Index 0 is EmploymentConditionID and index
        ''' 16 is OverWorkCondition.
        ''' </summary>
        Public Shared Function GetColumnNameArray() As String()
            '物理列名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList
                colList.Add(ColPhyEmploymentConditionID)

                colList.Add(ColPhyEmploymentConditionName)
                colList.Add(ColPhyDutyPlace)
                colList.Add(ColPhyDutyDetails)
                colList.Add(ColPhyStartTime)
                colList.Add(ColPhyEndTime)
                colList.Add(ColPhyBreakTime)
                colList.Add(ColPhyHoliday)
                colList.Add(ColPhyHolidayCondition)
                colList.Add(ColPhyChangeCondition)
                colList.Add(ColPhySalaryCondition)
                colList.Add(ColPhyCalcCondition)
                colList.Add(ColPhySplitCondition)
                colList.Add(ColPhyPayCondition)
                colList.Add(ColPhyRetireCondition)
                colList.Add(ColPhyPeriodCondition)
                colList.Add(ColPhyOverWorkCondition)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try
        End Function

        ''' <summary>
        ''' A one-element key array holding EmploymentConditionID.
        ''' </summary>
        Public Shared Function GetKeyColumnNameArray() As String()
            '主キー列物理名の配列を返す

            Dim colList As System.Collections.ArrayList

            Try
                colList = New System.Collections.ArrayList

                colList.Add(ColPhyEmploymentConditionID)

                Return CType(colList.ToArray(GetType(String)), String())
            Catch ex As Exception
                Throw
            Finally
                colList = Nothing

            End Try

        End Function

    End Class

    '************************************************************************************************
    '▽DataAccess から使う列名
    '***********************************************************************************************
    ''' <summary>
    ''' 列名。Name と ColumnName は同じ物理名を返し、String としてもそのまま使える。
    ''' </summary>
    Public Class ColumnDefine
        ''' <summary>
        ''' Name is assigned only in the constructor, so a ColumnDefine never changes after it is
        ''' built. ColumnName, ToString and the String conversion all return this same value.
        ''' </summary>
        Public ReadOnly Name As String

        ''' <summary>
        ''' columnName is not checked. A Nothing argument is stored as given and then returned by
        ''' every accessor.
        ''' </summary>
        Public Sub New(ByVal columnName As String)
            Name = columnName
        End Sub

        ''' <summary>
        ''' Returns the same value as the Name field, for callers that expect a property.
        ''' </summary>
        Public ReadOnly Property ColumnName() As String
            Get
                Return Name
            End Get
        End Property

        ''' <summary>
        ''' Calls that take an Object and format it, such as String.Format, print the physical name.
        ''' For example, String.Format("{0}", mtPost.PostID) gives PostID.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

        ''' <summary>
        ''' Because the conversion is Widening, a ColumnDefine can be passed to a String parameter
        ''' or joined with &amp; under Option Strict On without a cast. Converting a Nothing
        ''' reference throws NullReferenceException, because column.Name is read without a check.
        ''' </summary>
        Public Shared Widening Operator CType(ByVal column As ColumnDefine) As String
            Return column.Name
        End Operator
    End Class

    ''' <summary>
    ''' A table-independent RowState alias at the outer level. It is built from the same
    ''' ConstantDefine name as mtOperator.RowState but is a separate instance.
    ''' </summary>
    Public Shared ReadOnly RowState As New ColumnDefine(ConstantDefine.ColPhyRowState)
    ' 指定日の配属（パラメータ名に使う）
    Public Shared ReadOnly TheDaySection As New ColumnDefine("TheDaySection")

    ''' <summary>現在の配属（dtSectionHistory と mtSection から作る派生表）</summary>
    Public Class dvSection
        ''' <summary>
        ''' The table name is a literal, not built from a TablePhysicalName. This class has no
        ''' GetColumnNameArray or GetKeyColumnNameArray.
        ''' </summary>
        Public Const TableName As String = "dvSection"
        ''' <summary>
        ''' Column names are borrowed from the source classes, so they always match those tables'
        ''' physical names. For example, SectionID here is the same string as
        ''' mtSection.ColPhySectionID.
        ''' </summary>
        Public Shared ReadOnly EmployeeID As New ColumnDefine(dtSectionHistory.ColPhyEmployeeID)
        Public Shared ReadOnly SectionID As New ColumnDefine(mtSection.ColPhySectionID)
        Public Shared ReadOnly SectionName1 As New ColumnDefine(mtSection.ColPhySectionName1)
    End Class

    ''' <summary>現在の役職（dtPostHistory と mtPost から作る派生表）</summary>
    Public Class dvPost
        ''' <summary>
        ''' Same pattern as dvSection: a literal table name and no column or key array functions.
        ''' </summary>
        Public Const TableName As String = "dvPost"
        ''' <summary>
        ''' EmployeeID comes from dtPostHistory, while PostID and PostName come from mtPost.
        ''' Renaming any of those physical names changes these aliases too.
        ''' </summary>
        Public Shared ReadOnly EmployeeID As New ColumnDefine(dtPostHistory.ColPhyEmployeeID)
        Public Shared ReadOnly PostID As New ColumnDefine(mtPost.ColPhyPostID)
        Public Shared ReadOnly PostName As New ColumnDefine(mtPost.ColPhyPostName)
    End Class

End Class
