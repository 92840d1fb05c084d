''' <summary>
''' 社員管理の起動処理
''' </summary>
Public Module Program

#Region "パブリックメソッド"

    '===============================================================================
    '  機能： プログラムの開始
    '
    '  機能説明： 1. データフォルダをプログラムのフォルダに設定
    '             2. 接続設定ファイル(app.config)がなければ接続設定画面で作成
    '             3. 空のデータベースにテーブルと初期データを作成
    '             4. ログイン → メニュー（メニューが True を返すと終了、False はログアウトでログインへ）
    '===============================================================================
    <STAThread()> _
    Public Sub Main()

        ' Stays Nothing until a login succeeds; the loop below relies on that to end.
        Dim loginInfo As String = Nothing

        ' Both settings must come before the first form is created, which is why they come first.
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Try
            '1. データフォルダ
            TellaNex.Define.VariableDefine.g_rootDirDataDirPath = GetProgramDirPath()
            ' The executable folder and the data folder are both set to the program folder, as is
            ' the root data path above.
            g_systemExeDirPath = My.Application.Info.DirectoryPath
            g_systemDataDirPath = My.Application.Info.DirectoryPath

            '2. 接続設定
            Dim settingFilePath As String = GetProgramDirPath() & TellaNex.Define.ConstantDefine.SettingFileName
            ' Runs only when the file is missing; an existing settings file is used as it is.
            If System.IO.File.Exists(settingFilePath) = False Then
                Using connectForm As New TellaNex.Common.Forms.ConnectInfoInput(My.Application.Info.Title)
                    If connectForm.ShowDialog() <> DialogResult.OK Then
                        ' 画面が作った空の設定ファイルを残さず、次回も接続設定から始める
                        System.IO.File.Delete(settingFilePath)
                        ' Returning here ends the program before any database access.
                        Return
                    End If
                End Using
            End If

            '3. 初回のデータベース作成
            CreateDataBase()

            '4. ログインとメニュー
            Do
                ' A new Login each time round the loop, so after a logout the inputs start empty.
                Using loginForm As New Login
                    loginInfo = loginForm.ShowDialog()
                End Using
                ' Nothing means the user closed the login screen, which ends the program.
                If loginInfo Is Nothing Then
                    Exit Do
                End If

                ' The menu receives the encrypted login info string as it came from the login
                ' screen.
                Using menuForm As New Menu(loginInfo)
                    ' True ends the program; False leaves the Using and goes back round to a new
                    ' login.
                    If menuForm.ShowDialog() Then
                        Exit Do
                    End If
                End Using
            Loop

        Catch ex As Exception
            ' Any exception from setup, login or the menu ends up here, and the program then ends.
            MessageBox.Show(ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    '===============================================================================
    '  機能： 空のデータベースにテーブルと初期データを作成する
    '
    '  戻り値： 作成した場合は True、テーブルが既にある場合は False
    '
    '  機能説明： create.sql（プログラムのフォルダ）でテーブルを作成し、
    '             初期データを持つマスタの Initialize を呼ぶ。ログはデータフォルダの CreateTable.log
    '===============================================================================
    Public Function CreateDataBase() As Boolean

        ' The business object performs the table count, the script run and the initial-data calls.
        Dim dataBase As New TellaNex.Business.DataBaseB

        ' Only a count of zero triggers creation, so a database holding any table at all is left
        ' untouched.
        If dataBase.GetTableCount() <> 0 Then
            Return False
        End If

        ' The script is read from the program folder and the log is written to the root data
        ' folder, which Main sets to that same folder.
        dataBase.CreateTable(GetProgramDirPath() & TellaNex.Define.ConstantDefine.CreateTableFileName, _
                             TellaNex.Define.VariableDefine.g_rootDirDataDirPath & TellaNex.Define.ConstantDefine.CreateTableLogFileName)

        '初期データ
        Call New TellaNex.Business.mtEnvironmentB().Initialize()
        ' Each Initialize puts its own table's initial data in place; these calls run only
        ' directly after the script has created the tables.
        Call New TellaNex.Business.mtOperatorB().Initialize()
        Call New TellaNex.Business.mtOperator1B().Initialize()
        Call New TellaNex.Business.mtSectionB().Initialize()
        Call New TellaNex.Business.mtPostB().Initialize()
        Call New TellaNex.Business.mtEmploymentClassB().Initialize()
        Call New TellaNex.Business.mtEmploymentConditionB().Initialize()
        Call New TellaNex.Business.mtDutyPlaceB().Initialize()
        Call New TellaNex.Business.dtBriefingB().Initialize()
        Call New TellaNex.Business.mtFormB().Initialize()
        Call New TellaNex.Business.mtTestClassB().Initialize()
        Call New TellaNex.Business.mtTestB().Initialize()
        Call New TellaNex.Business.mtMarkStandardB().Initialize()
        Call New TellaNex.Business.mtMarkEvaluationB().Initialize()

        ' True tells the caller that the tables and initial data were created in this call.
        Return True

    End Function

#End Region

#Region "プライベートメソッド"

    '===============================================================================
    '  機能： プログラムのフォルダ（末尾に \ を付ける）
    '===============================================================================
    Private Function GetProgramDirPath() As String
        ' The trailing backslash lets file names be appended directly, as Main and CreateDataBase
        ' do.
        Return My.Application.Info.DirectoryPath & "\"
    End Function

#End Region

End Module
