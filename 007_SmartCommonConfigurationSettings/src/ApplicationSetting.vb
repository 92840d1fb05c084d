Imports System
Imports System.IO
Imports System.Xml
Imports Smart.Common.Crypto

''' <summary>
''' アプリケーション設定を管理する
''' </summary>
Public NotInheritable Class ApplicationSetting
    ''' <summary>
    ''' These names describe the expected layout: a configuration root holding section elements,
    ''' each holding setting elements with a name attribute, a serializeAs attribute and a value
    ''' child element whose text is the setting's value.
    ''' </summary>
    Private Const RootNodeName As String = "configuration"
    Private Const KeyNodeName As String = "setting"
    Private Const ValueNodeName As String = "value"
    Private Const KeyAttributeName As String = "name"
    Private Const TypeAttributeName As String = "serializeAs"

    ''' <summary>
    ''' Created once in the constructor and cleared only by Dispose, so the Nothing checks in the
    ''' accessor methods fire only after Dispose.
    ''' </summary>
    Private m_document As XmlDocument
    ''' <summary>
    ''' Plain-text working copy of the settings file; Open and Save each write it and delete it
    ''' again in their Finally blocks.
    ''' </summary>
    Private m_tempPath As String
    ''' <summary>
    ''' Key passed to every RC2 decrypt and encrypt call; it is derived from the settings file's
    ''' extension in the constructor.
    ''' </summary>
    Private m_key As String
    ''' <summary>
    ''' Set by Open and cleared by Close; Save writes back to the file only while it is True.
    ''' </summary>
    Private m_isEditting As Boolean

    Private m_settingFilePath As String

    '-------------------------------------------------------------------------------
    ' 機能 : コンストラクタ
    ' 引数 : [IN]     filePath 設定ファイルパス
    ' 戻値 : 
    ' 備考 : 
    '-------------------------------------------------------------------------------
    Public Sub New(ByVal filePath As String)
        m_document = New XmlDocument()

        m_settingFilePath = filePath
        m_tempPath = String.Format("{0}{1}", System.IO.Path.GetTempPath(), System.IO.Path.GetFileName(filePath))
        ' The extension without its dot becomes the key, so "user.cfg" yields "cfg".
        m_key = System.IO.Path.GetExtension(filePath).Replace(".", String.Empty)
        m_isEditting = False
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能 : 設定ファイルパスを取得・設定する
    ' 引数 : 
    ' 戻値 : 
    ' 備考 : 
    '-------------------------------------------------------------------------------
    Public Property SettingFilePath As String
        Get
            Return m_settingFilePath
        End Get
        Set(ByVal value As String)
            ' Only the path changes here; the temp path and key keep the values derived from the
            ' constructor's path.
            m_settingFilePath = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' 機能 : 設定ファイルを開く
    ' 引数 : [なし]
    ' 戻値 : [なし]
    ' 備考 : 
    '-------------------------------------------------------------------------------
    Public Sub Open()
        Dim cryptoFile As CryptoFile
        Try
            ' 設定ファイルを復号し、Xmlとして読み込む
            cryptoFile = New Smart.Common.Crypto.CryptoFile()
            ' Decrypts the settings file into the temp copy, which Load then parses; an exception
            ' here skips Load and leaves the editing flag False.
            cryptoFile.DecryptFile(SettingFilePath, m_tempPath, CryptoType.RC2, m_key, False)

            m_document.Load(m_tempPath)

            ' 編集中フラグを立てる
            m_isEditting = True

        Catch ex As Exception
            ' Rethrows the original exception; the Finally block still deletes the temp copy, so
            ' the decrypted text is not left in the temp folder whether loading succeeded or
            ' failed.
            Throw
        Finally
            ' テンポラリファイルの削除
            File.Delete(m_tempPath)


            cryptoFile = Nothing
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能 : 設定ファイルの保存
    ' 引数 : [なし]
    ' 戻値 : [なし]
    ' 備考 : 
    '-------------------------------------------------------------------------------
    Public Sub Save()
        Dim cryptoFile As CryptoFile
        Try
            ' Without a prior Open, or after Close, Save does nothing and leaves the settings file
            ' untouched.
            If m_isEditting = True Then
                cryptoFile = New Smart.Common.Crypto.CryptoFile()

                ' 設定ファイルを復号し、編集内容を反映する
                cryptoFile.DecryptFile(SettingFilePath, m_tempPath, CryptoType.RC2, m_key, True)

                ' Overwrites the decrypted temp copy with the in-memory document, so the edits
                ' made through UpdateValue and RemoveValue are what gets encrypted back.
                m_document.Save(m_tempPath)

                ' Encrypts the temp copy back over the settings file with the same RC2 key; the
                ' Finally block then deletes the temp copy.
                cryptoFile.EncryptFile(m_tempPath, SettingFilePath, CryptoType.RC2, m_key, True)
            End If
        Catch ex As Exception
            Throw
        Finally
            ' テンポラリファイルの削除
            File.Delete(m_tempPath)

            cryptoFile = Nothing
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能 : 設定ファイルを閉じる
    ' 引数 : [なし]
    ' 戻値 : [なし]
    ' 備考 : 
    '-------------------------------------------------------------------------------
    Public Sub Close()
        ' Only clears the editing flag; the document stays loaded, so GetValue still works, but
        ' Save does nothing until Open is called again.
        Try
            ' 編集モードを無効化する(再保存不可)
            m_isEditting = False
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能 : 値を取得する
    ' 引数 : sectionName    取得を行うセクション名
    '        keyName        取得を行うキー名
    ' 戻値 : String         データ文字列
    ' 備考 : 設定ファイルを予め開かないと実行できない
    '-------------------------------------------------------------------------------
    Public Function GetValue(ByVal sectionName As String, ByVal keyName As String) As String
        Dim value As String = Nothing

        Dim root As XmlNode
        Dim section As XmlNode
        Try
            ' m_document is Nothing only after Dispose; an instance that was never opened still
            ' has an empty document and simply returns Nothing below.
            If m_document Is Nothing Then
                Throw New ArgumentException("設定ファイルが開かれていません")
            End If

            ' ルートノードの取得
            root = m_document(RootNodeName)

            ' A missing root or section is not an error: the method returns Nothing, the same as
            ' for an unknown key.
            If root IsNot Nothing Then
                ' セクションノードの取得
                section = root(sectionName)

                If section IsNot Nothing Then
                    ' Every child of the section must carry a name attribute; Equals compares
                    ' ordinally and case-sensitively, and when names are duplicated the first
                    ' match wins.
                    For Each key As XmlNode In section.ChildNodes
                        ' キーが一致した場合は値を返す
                        If key.Attributes(KeyAttributeName).Value.Equals(keyName) Then
                            ' Returns the text of the value child, e.g. <setting
                            ' name="host"><value>db01</value></setting> gives "db01" for keyName
                            ' "host".
                            value = key(ValueNodeName).InnerText
                            Exit For
                        End If
                    Next
                End If
            End If

            Return value
        Catch ex As Exception
            Throw
        Finally
            section = Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------------
    ' 機能 : 値を更新する
    ' 引数 : sectionName    更新を行うセクション名
    '        keyName        更新を行うキー名
    '        value          更新を行う値
    '        isAppend       値が存在しない場合に追加するか
    ' 戻値 : 
    ' 備考 : 設定ファイルを予め開かないと実行できない
    '-------------------------------------------------------------------------------
    Public Sub UpdateValue(ByVal sectionName As String, ByVal keyName As String, ByVal value As String, ByVal isAppend As Boolean)
        ' Records whether an existing setting was found, which decides whether a new setting
        ' element is appended below.
        Dim isUpdated As Boolean = False

        Dim root As XmlElement
        Dim section As XmlElement
        Dim key As XmlElement
        Dim valueElem As XmlElement
        Try
            If m_document Is Nothing Then
                Throw New ArgumentException("設定ファイルが開かれていません")
            End If

            ' ルートノードの取得
            root = m_document(RootNodeName)

            ' セクションノードの取得
            section = root(sectionName)

            ' When the section exists, the first setting with a matching name gets the new value;
            ' the write is skipped if the text is already equal.
            If section IsNot Nothing Then
                For Each keyNode As XmlNode In section.ChildNodes
                    ' キーが一致した場合は値を更新する
                    If keyNode.Attributes(KeyAttributeName).Value.Equals(keyName) Then
                        If keyNode(ValueNodeName).InnerText.Equals(value) = False Then
                            keyNode(ValueNodeName).InnerText = value
                        End If

                        isUpdated = True
                        Exit For
                    End If
                Next
            Else
                ' A missing section is created empty under the root only in append mode; otherwise
                ' the method ends without changes.
                If isAppend = True Then
                    section = CType(m_document.CreateNode(XmlNodeType.Element, sectionName, String.Empty), XmlElement)
                    root.AppendChild(section)
                End If
            End If

            ' 値が存在しない、かつ追加モードの場合は値を追加する
            If (isAppend = True) And (isUpdated = False) Then
                ' Reached in append mode whenever no matching setting was found, either in an
                ' existing section or in the one just created. Example: UpdateValue("db", "host",
                ' "db01", True) on a file without a db section produces <db><setting name="host"
                ' serializeAs="String"><value>db01</value></setting></db>.
                key = CType(m_document.CreateNode(XmlNodeType.Element, KeyNodeName, String.Empty), XmlElement)

                valueElem = CType(m_document.CreateNode(XmlNodeType.Element, ValueNodeName, String.Empty), XmlElement)
                valueElem.InnerText = value
                key.AppendChild(valueElem)

                key.SetAttribute(KeyAttributeName, keyName)
                ' GetType(String).Name is "String", so every setting added here is marked as a
                ' string.
                key.SetAttribute(TypeAttributeName, GetType(String).Name)
                section.AppendChild(key)
            End If
        Catch exXml As XmlException
            ' Both handlers rethrow unchanged; the Finally block only clears local references.
            Throw
        Catch ex As Exception
            Throw
        Finally
            root = Nothing
            section = Nothing
            key = Nothing
            valueElem = Nothing
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能 : 値を削除する
    ' 引数 : sectionName    削除を行うセクション名
    '        keyName        削除を行うキー名
    ' 戻値 : 
    ' 備考 : 設定ファイルを予め開かないと実行できない
    '-------------------------------------------------------------------------------
    Public Sub RemoveValue(ByVal sectionName As String, ByVal keyName As String)
        Dim section As XmlElement
        Try
            If m_document Is Nothing Then
                Throw New ArgumentException("設定ファイルが開かれていません")
            End If

            ' セクションノードの取得
            section = m_document(RootNodeName)(sectionName)

            ' A missing section or an unknown key is silently ignored.
            If section IsNot Nothing Then
                For Each key As XmlNode In section.ChildNodes
                    ' キーが一致した場合は値を削除する
                    If key.Attributes(KeyAttributeName).Value.Equals(keyName) Then
                        ' The loop is left right after this removal in both branches below, so
                        ' enumeration never continues over the changed child list.
                        key.ParentNode.RemoveChild(key)

                        ' キーが空になった場合はセクションを削除
                        If section.HasChildNodes = True Then
                            ' The section stays while other settings remain; once its last setting
                            ' is gone, the section element itself is removed from the root.
                            Exit For
                        End If

                        section.ParentNode.RemoveChild(section)
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        Finally
            section = Nothing
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    ' 機能 : リソースの開放
    ' 引数 : [なし]
    ' 戻値 : [なし]
    ' 備考 : 
    '-------------------------------------------------------------------------------
    Public Sub Dispose()
        Try
            ' After this, GetValue, UpdateValue and RemoveValue throw ArgumentException instead of
            ' reading the document.
            m_document = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
