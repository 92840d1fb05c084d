Imports Smart.Common.Crypto
Imports Smart.Common.ConfigurationSettings
Imports TellaNex.Define
Imports TellaNex.Business
Imports System.Xml

''' <summary>
''' Lets the user enter database connection settings (type, server, database name, user ID,
''' password), test them, and save them to the app.config settings file under the data directory. On
''' load, if that file is missing it is first created by encrypting an XML template whose only
''' non-empty value is the type SqlServer; the values are then read through ApplicationSetting into
''' the text boxes. F5 and F11 both go through CheckBeforeUpdate, which checks the inputs and then
''' tries a real connection. F5 only reports the outcome, while F11 also saves, sets m_connected and
''' closes the form through the Esc button. FormClosing turns m_connected into m_result, which
''' ShowDialog returns instead of the base dialog result.
''' </summary>
Public Class ConnectInfoInput

#Region "定数定義"

    Private Const メッセージ_データベース接続確認_成功 As String = "データベースへの接続に成功しました"
    ''' <summary>
    ''' Used both as the F5 result message and as the exception text that stops F11 before saving.
    ''' </summary>
    Private Const メッセージ_データベース接続確認_失敗 As String = "データベースに接続できません"

#End Region

#Region "メンバ変数定義"

    '戻り値
    Private m_result As DialogResult = DialogResult.Cancel

    '再表示するかを示す値
    Private m_connected As Boolean

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' Runs only the designer setup, so OwnerFormTitle and the title label keep their designer
    ''' values.
    ''' </summary>
    Public Sub New()
        '/ <summary>
        '  Windows Form デザイナーで必要です。
        '/ </summary>
        InitializeComponent()
    End Sub

    Public Sub New(ByVal ownerFormTitle As String)
        '/ <summary>
        '  Windows Form デザイナーで必要です。
        '/ </summary>
        InitializeComponent()

        Me.OwnerFormTitle = ownerFormTitle

        Me.lblTitle.Text = "データベースへの接続情報を入力してください"

    End Sub

    ''' <summary>
    ''' ダイアログを表示し、結果を返します
    ''' </summary>
    Public Function ShowDialog() As System.Windows.Forms.DialogResult
        ' The base result is discarded because m_result, set in FormClosing, is what callers get:
        ' OK only after F11 has saved, Cancel on every other way of closing.
        MyBase.ShowDialog()
        Return m_result
    End Function

#End Region

#Region "イベントプロシージャ"

    ''' <summary>
    ''' ロード処理を行います
    ''' </summary>
    Private Sub ConnectInfoInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim appSetting As ApplicationSetting = Nothing
        Try
            'データベースへの接続情報の書かれたファイルパス
            Dim path As String = String.Format("{0}{1}", VariableDefine.g_rootDirDataDirPath, "app.config")
            '接続暗号化ファイルがなかったら空の暗号化ファイルを作る
            If System.IO.File.Exists(path) = False Then
                lblTitle.Text = "データベースへの接続情報を入力してください"
                MakeSettingFile()
            End If
            appSetting = New ApplicationSetting(path)
            appSetting.Open()
            txtDataBaseType.Text = appSetting.GetValue("DataBaseSettings", "DataBaseType")
            txtServerName.Text = appSetting.GetValue("DataBaseSettings", "ServerName")
            txtDataBaseName.Text = appSetting.GetValue("DataBaseSettings", "DataBaseName")
            txtUserID.Text = appSetting.GetValue("DataBaseSettings", "UserID")
            txtPassword.Text = appSetting.GetValue("DataBaseSettings", "Password")
            appSetting.Close()

            ' Authentication mode is inferred from the stored credentials: both empty means
            ' Windows authentication, and any non-empty value selects SQL Server authentication.
            ' For example, UserID "sa" with an empty Password selects SQL Server.
            If txtUserID.Text.Equals(String.Empty) AndAlso txtPassword.Text.Equals(String.Empty) Then
                Me.rboWindowsAttestation.Checked = True
            Else
                Me.rboSqlServerAttestation.Checked = True
            End If

            ' Runs after loading so the tooltip texts, which embed the title labels' text, are set
            ' before any control takes focus.
            SetToolTip()

        Catch ex As Exception
            ' A load failure is only reported and the form stays open, with whatever fields were
            ' filled before the error.
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' ラジオボタンの状態が変わった時の処理
    ''' </summary>
    Private Sub rboSqlServerAttestation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rboSqlServerAttestation.CheckedChanged
        Try
            ' The credential panel is shown only for SQL Server authentication. Leaving that mode
            ' clears both fields, so Windows authentication saves empty credentials, which is
            ' exactly what the load step reads back as Windows authentication.
            Me.pnlSqlServerAttestation.Visible = rboSqlServerAttestation.Checked
            If rboSqlServerAttestation.Checked = False Then
                txtUserID.Clear()
                txtPassword.Clear()
            End If
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 閉じられる時の処理
    ''' </summary>
    Private Sub ConnectInfoInput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' m_connected is true only when F11 completed its save, so closing by Esc or the
            ' window's close box after a failed attempt still yields Cancel.
            If m_connected Then
                m_result = DialogResult.OK
            Else
                m_result = DialogResult.Cancel
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 終了ボタンをクリックした場合
    ''' </summary>
    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        Try
            ' Closing raises FormClosing, which decides the value ShowDialog returns; F11 also
            ' closes through this handler.
            Me.Close()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 接続確認ボタンをクリックした場合
    ''' </summary>
    Private Sub btnF5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF5.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim message As String
            ' An exception from the input checks or the connection attempt skips the result
            ' message and is shown by the Catch instead.
            If CheckBeforeUpdate() Then
                message = メッセージ_データベース接続確認_成功
            Else
                message = メッセージ_データベース接続確認_失敗
            End If
            ShowInformationMessage(message, Me.FormTitle, MessageBoxButtons.OK, 100)
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 登録終了ボタンをクリックした場合
    ''' </summary>
    Private Sub btnF11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF11.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Reset before each attempt so a failed registration can never leave an OK result
            ' behind.
            m_connected = False

            If CheckBeforeUpdate() = False Then
                ' A failed connection is turned into an exception so the Catch shows the failure
                ' message and the settings are not written.
                Throw New ArgumentException(メッセージ_データベース接続確認_失敗)
            End If

            'データベース情報の登録
            UpdateDataBaseInfo()

            'セーブ完了メッセージを表示する場合
            If "完了しました" <> String.Empty Then
                ShowInformationMessage("完了しました", FormTitle, 100)
            End If
            ' Set only after the settings were saved and the message shown; the Esc click below
            ' then closes the form, and FormClosing maps this to OK.
            m_connected = True
            btnEsc.PerformClick()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' フォーカスをもらったときに説明を更新する
    ''' </summary>
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Enter, btnF1.Enter, btnF2.Enter, _
            btnF3.Enter, btnF4.Enter, btnF5.Enter, btnF6.Enter, btnF7.Enter, btnF8.Enter, btnF9.Enter, btnF10.Enter, btnF11.Enter, _
            btnF12.Enter, _
            txtUserID.Enter, _
            txtServerName.Enter, _
            txtPassword.Enter, _
            txtDataBaseName.Enter, _
            txtDataBaseType.Enter, _
            txtDataBaseType.Enter, _
            flpAttestation.Enter
        ' The status bar mirrors the tooltip of whichever control gains focus; a control with no
        ' tooltip yields an empty string.
        tsslDescription.Text = ttipDescription.GetToolTip(sender)
    End Sub

#End Region

#Region "ツールチップの設定"
    Private Sub SetToolTip()
        Try
            '共通項目
            'ファンクションキー チップ
            Me.ttipDescription.SetToolTip(btnEsc, "メニューに戻ります")
            ' Unused function keys get a single full-width space as their tooltip rather than
            ' none.
            Me.ttipDescription.SetToolTip(btnF1, "　")
            Me.ttipDescription.SetToolTip(btnF2, "　")
            Me.ttipDescription.SetToolTip(btnF3, "　")
            Me.ttipDescription.SetToolTip(btnF4, "　")
            Me.ttipDescription.SetToolTip(btnF5, "データベースへの接続確認を行います")
            Me.ttipDescription.SetToolTip(btnF6, "　")
            Me.ttipDescription.SetToolTip(btnF7, "　")
            Me.ttipDescription.SetToolTip(btnF8, "　")
            Me.ttipDescription.SetToolTip(btnF9, "　")
            Me.ttipDescription.SetToolTip(btnF10, "　")
            Me.ttipDescription.SetToolTip(btnF11, "データベース接続情報を登録し、戻ります")
            Me.ttipDescription.SetToolTip(btnF12, "　")

            'コントロール
            Me.ttipDescription.SetToolTip(txtDataBaseType, String.Format("必須項目です。{0}は必ず入力してください", lblDataBaseTypeTitle.Text))
            Me.ttipDescription.SetToolTip(txtServerName, String.Format("必須項目です。{0}は必ず入力してください", lblServerNameTitle.Text))
            Me.ttipDescription.SetToolTip(txtDataBaseName, String.Format("必須項目です。{0}は必ず入力してください", lblDataBaseNameTitle.Text))

            ' The loop variable is typed as the library RadioButton, so every control inside
            ' flpAttestation must be of that type or the cast fails during iteration.
            For Each rb As Smart.Common.ControlLibrary.RadioButton In flpAttestation.Controls
                Me.ttipDescription.SetToolTip(rb, String.Format("必須項目です。{0}は必ず選択してください", lblAttestationTypeTitle.Text))
            Next
            Me.ttipDescription.SetToolTip(flpAttestation, String.Format("必須項目です。{0}は必ず選択してください", lblAttestationTypeTitle.Text))
            Me.ttipDescription.SetToolTip(txtUserID, String.Format("必須項目です。{0}は必ず入力してください", lblUserIDTitle.Text))
            Me.ttipDescription.SetToolTip(txtPassword, String.Format("必須項目です。{0}は必ず入力してください", lblPasswordTitle.Text))
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "共通メソッド"

    ''' <summary>
    ''' データベースに接続できるか確認します
    ''' </summary>
    Private Function CheckConnected() As Boolean
        Dim db As DataBaseB
        Try
            ' Built from the current text box values; under Windows authentication the user ID and
            ' password passed are the empty strings left by the radio handler.
            db = New DataBaseB(txtDataBaseType.Text, txtServerName.Text, txtDataBaseName.Text, txtUserID.Text, txtPassword.Text)
            Return db.IsConnected()
        Catch ex As Exception
            Throw
        Finally
            db = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 登録・更新時のデータベースへの接続を確認します
    ''' </summary>
    Private Function CheckBeforeUpdate() As Boolean
        ' The checker is given the tooltip component and is disposed in Finally even when a check
        ' or the connection attempt throws.
        Dim check As New CheckLibrary(Me.ttipDescription)
        Try

            '入力チェック
            '入力チェックを行いメッセージ表示後処理を終了する
            'データベース種類
            check.CheckNotInput(txtDataBaseType)
            'サーバー名
            check.CheckNotInput(txtServerName)
            'データベース名
            check.CheckNotInput(txtDataBaseName)
            '認証方法
            check.CheckNoSelect(flpAttestation)
            ' User ID and password are required only for SQL Server authentication; Windows
            ' authentication skips both checks.
            If rboSqlServerAttestation.Checked Then
                'ユーザーID
                check.CheckNotInput(txtUserID)
                'パスワード
                check.CheckNotInput(txtPassword)
            End If
            ' The connection is attempted only after every input check above has run, and its
            ' Boolean result is returned unchanged.
            Return CheckConnected()
        Catch ex As Exception
            Throw
        Finally
            If Not check Is Nothing Then
                check.Dispose()
            End If
            check = Nothing
        End Try
    End Function

    Private Function GetFilePath() As String
        Try
            Using dialog As New OpenFileDialog()
                With dialog
                    .Title = "sqlファイルを選択してください"
                    'ファイル名が入力されていない場合、エラーにするかを示す値
                    .AddExtension = True
                    '存在しないパスを指定された場合にエラーにするかを示す
                    .CheckPathExists = True
                    'フィルタの設定
                    .Filter = "SQL Serverファイル(*.sql)|*.sql"
                    'ダイアログが最初に表示されるとき、「ファイルの種類」で初期表示されるインデックスを示す
                    .FilterIndex = 0
                    ' Returns the chosen path when the user confirms; otherwise falls through to
                    ' return an empty string.
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Return .FileName
                    End If
                End With
                Return String.Empty
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub UpdateDataBaseInfo()
        Dim appSetting As ApplicationSetting = Nothing
        Try
            ' Writes to the same path the load step reads from, so the next load shows these
            ' values.
            appSetting = New ApplicationSetting(String.Format("{0}{1}", VariableDefine.g_rootDirDataDirPath, "app.config"))
            appSetting.Open()

            ' All five values are written from the text boxes, including the emptied credentials
            ' under Windows authentication.
            appSetting.UpdateValue("DataBaseSettings", "DataBaseType", txtDataBaseType.Text, True)
            appSetting.UpdateValue("DataBaseSettings", "ServerName", txtServerName.Text, True)
            appSetting.UpdateValue("DataBaseSettings", "DataBaseName", txtDataBaseName.Text, True)
            appSetting.UpdateValue("DataBaseSettings", "UserID", txtUserID.Text, True)
            appSetting.UpdateValue("DataBaseSettings", "Password", txtPassword.Text, True)
            ' Save is called once, after every value has been updated.
            appSetting.Save()
        Catch ex As Exception
            Throw
        Finally
            If Not appSetting Is Nothing Then
                appSetting.Dispose()
                appSetting = Nothing
            End If
        End Try
    End Sub

    Private Sub MakeSettingFile()
        Dim cf As CryptoFile
        Dim saveFilePath As String

        Dim wSettings As New XmlWriterSettings()

        Dim wr As XmlWriter

        Try
            '一時ファイルパス
            Dim tempFilePath As String = String.Format("{0}03{1}", System.IO.Path.GetTempPath, "app.config")
            '暗号化されたファイルの保存パス
            saveFilePath = String.Format("{0}{1}", VariableDefine.g_rootDirDataDirPath, "app.config")
            'エンコードの指定
            wSettings.Encoding = System.Text.Encoding.GetEncoding("utf-8")
            '改行署名
            wSettings.Indent = True
            'インデント文字の設定
            wSettings.IndentChars = ControlChars.Tab

            'XmlWriterオブジェクト生成
            wr = XmlWriter.Create(tempFilePath, wSettings)

            'XML処理
            wr.WriteStartElement("configuration")
            ' Each setting is written as a setting element with name and serializeAs attributes
            ' and a value child. The configuration and DataBaseSettings elements are left open
            ' here and are closed when the writer is closed.
            wr.WriteStartElement("DataBaseSettings")
            wr.WriteStartElement("setting")
            wr.WriteAttributeString("name", "DataBaseType")
            wr.WriteAttributeString("serializeAs", "String")

            wr.WriteStartElement("value")
            ' SqlServer is the only non-empty default, so a new file starts with the database type
            ' filled in and every other field blank.
            wr.WriteValue("SqlServer")
            wr.WriteEndElement()
            wr.WriteEndElement()

            wr.WriteStartElement("setting")
            wr.WriteAttributeString("name", "ServerName")
            wr.WriteAttributeString("serializeAs", "String")

            wr.WriteStartElement("value")
            wr.WriteValue(String.Empty)
            wr.WriteEndElement()
            wr.WriteEndElement()

            wr.WriteStartElement("setting")
            wr.WriteAttributeString("name", "DataBaseName")
            wr.WriteAttributeString("serializeAs", "String")

            wr.WriteStartElement("value")
            wr.WriteValue(String.Empty)
            wr.WriteEndElement()
            wr.WriteEndElement()

            wr.WriteStartElement("setting")
            wr.WriteAttributeString("name", "UserID")
            wr.WriteAttributeString("serializeAs", "String")

            wr.WriteStartElement("value")
            wr.WriteValue(String.Empty)
            wr.WriteEndElement()
            wr.WriteEndElement()

            ' After this last setting the writer is closed, which ends the still-open outer
            ' elements and flushes the temp file. Only then is it encrypted with RC2 into
            ' saveFilePath, passing the save path's extension without its dot.
            wr.WriteStartElement("setting")
            wr.WriteAttributeString("name", "Password")
            wr.WriteAttributeString("serializeAs", "String")

            wr.WriteStartElement("value")
            wr.WriteValue(String.Empty)
            wr.WriteEndElement()
            wr.WriteEndElement()

            'XmlWriterオブジェクトを閉じる
            wr.Close()

            '暗号化クラスインスタンス作成
            cf = New CryptoFile()

            '暗号化して一時ファイルを覗く場所に保存
            cf.EncryptFile(tempFilePath, _
                    saveFilePath, _
                    CryptoType.RC2, _
                    System.IO.Path.GetExtension(saveFilePath).Replace(".", String.Empty), _
                    True)
        Catch ex As Exception
            Throw
        Finally
            ' Only the references are cleared here; if an exception is thrown before the writer's
            ' Close call, the writer is not closed by this block.
            cf = Nothing
            wr = Nothing
            wSettings = Nothing
        End Try
    End Sub

#End Region

End Class
