' Lets the user choose a Shift-JIS postal code CSV by dialog, drag-and-drop or typing, and on F12
' converts it into three linked lookup files, zip1.csv, zip2.csv and zip3.csv, in the zip folder
' under g_rootDirDataDirPath. The F12 handler checks the path and runs ImportZipAddressFile, then
' clears the box and calls SetLastUpdatedDate, which shows the write time of zip1.csv in the
' label. The import walks the rows once, in file order, and keeps running city and town counters.
' With them each prefecture row records the range of its city rows, and each city row the range of
' its town rows. Town names that are split across rows by unbalanced parentheses are joined into
' one town row.
Imports System.IO
Imports TellaNex.Common.Exceptions
Imports TellaNex.Define.VariableDefine
Imports TellaNex.Common.Utility.Classes


Public Class ZipFileImport

  ''' <summary>
  ''' Zero-based positions of the fields read from each CSV row after it is split on commas; fields
  ''' 0 and 1 are not read, and any non-empty row with fewer than nine fields makes the indexing
  ''' throw.
  ''' </summary>
  Enum ZipAddressColumn
    郵便番号 = 2
    都道府県名ｶﾅ = 3
    市区町村名ｶﾅ = 4
    町域名ｶﾅ = 5
    都道府県名 = 6
    市区町村名 = 7
    町域名 = 8

  End Enum


#Region " 定数定義 "

#End Region

#Region " 内部変数定義 "

#End Region

#Region " 外部プロパティ定義 "

#End Region

#Region " コンストラクタ定義 "
  ''' <summary>
  ''' コンストラクタ
  ''' </summary>
  ''' <remarks>住所の郵便番号データファイル読込画面の起動処理を行う</remarks>
  Public Sub New(ByVal loginInfo As String)

    ' この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()

    ' InitializeComponent() 呼び出しの後で初期化を追加します。
    m_loginInfo = DecryptLoginInfo(loginInfo)         'ログイン情報設定

  End Sub
#End Region

#Region " イベント処理 "
  ''' <summary>
  ''' ロード時イベント処理
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks>フォームロード時の処理を行う。</remarks>
  Private Sub ZipFileImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Both helpers rethrow, so a failure while setting the tooltips or the date label is shown
    ' here in a message box.
    Try
      'コントロールツールチップ設定
      SetToolTip()

      '住所の郵便番号データの最終更新日を取得して設定
      SetLastUpdatedDate()

    Catch oExcept As Exception
      ShowExclamationMessage(oExcept.Message, FormTitle, 100)
    End Try

  End Sub

  ''' <summary>
  ''' ファイル選択ダイアログを表示処理
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks>住所の郵便番号データファイル選択ダイアログを表示する</remarks>
  Private Sub btnReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReference.Click
    Try
      Using dlgOpenFile As New OpenFileDialog()
        With dlgOpenFile
          .Title = "郵便番号検索用データファイル(csv)を選択してください"
          .AddExtension = True
          .CheckPathExists = True
          .Filter = "CSVファイル(*.csv)|*.csv"
          .FilterIndex = 0
          ' Only a confirmed selection replaces the path; cancelling leaves the current text as it
          ' was.
          If .ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFilePath.Text = .FileName
          End If
        End With
      End Using
    Catch oExcept As Exception
      ShowExclamationMessage(oExcept.Message, FormTitle, 100)
    End Try
  End Sub

  ''' <summary>
  ''' ファイルドラッグイベント処理
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks>ファイルドラッグする時の処理</remarks>
  Private Sub txtFilePath_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFilePath.DragEnter
    Try
      ' Only file drops get the Copy effect; for other data the effect stays at its default, so
      ' the text box does not accept the drop.
      If e.Data.GetDataPresent(DataFormats.FileDrop) Then
        e.Effect = DragDropEffects.Copy
      End If
    Catch oExcept As Exception
      MessageBox.Show(oExcept.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try
  End Sub

  ''' <summary>
  ''' ファイルドラッグドロップイベント処理
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks>ファイルドラッグドロップ処理</remarks>
  Private Sub txtFilePath_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFilePath.DragDrop
    Try
      Dim files As Array = CType(e.Data.GetData(DataFormats.FileDrop), Array)
      ' When several files are dropped, the user is warned and the first one is used; the drop is
      ' not refused.
      If 1 < files.Length Then
        MessageBox.Show(String.Format("複数のファイルがドロップされました{0}最初の１ファイルのみ適用します", vbCrLf), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End If
      ' GetFullPath only normalizes the path; whether the file exists is checked later, by the F12
      ' handler.
      txtFilePath.Text = Path.GetFullPath(files(0))
    Catch oExcept As Exception
      MessageBox.Show(oExcept.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Try
  End Sub
  '************************************ファンクションキー処理**********************************

  ''' <summary>
  ''' ESCキー押下時処理
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks>ESCキーを押下時、該当画面を閉じて戻る</remarks>
  Private Sub btnEsc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsc.Click
    Try
      ' 終了処理
      Close()

    Catch oExcept As Exception
      ShowExclamationMessage(oExcept.Message, FormTitle, 100)
    End Try
  End Sub

  ''' <summary>
  ''' F1キー押下時処理
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks>F1キー押下時イベント処理、住所の郵便番号データファイル読込画面から要望入力画面に遷移する</remarks>
  Private Sub btnF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF1.Click
    Try

      ' m_loginInfo is held in decrypted form, so it is encrypted again before it is passed to the
      ' next screen.
      Dim sLoginInfo As String = EncryptLoginInfo(m_loginInfo)

      Me.Hide()

      Using oRequestInput As New RequestInput(sLoginInfo, FormTitle)
        oRequestInput.ShowDialog()
      End Using

    Catch oExcept As Exception
      ShowExclamationMessage(oExcept.Message, FormTitle, 100)
    Finally
      ' Runs whether the dialog closes normally or throws, so the hidden form always reappears.
      Me.Visible = True
    End Try
  End Sub
  ''' <summary>
  ''' F12キー押下時処理
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks>
  ''' F12キー押下時イベント処理
  ''' 住所の郵便番号データファイル読込処理を行う
  ''' </remarks>
  Private Sub btnF12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnF12.Click
    Try
      '入力チェック（NULLチェック）
      If txtFilePath.Text <> String.Empty Then
        ' Only an existing file is imported. If the import throws, the box is not cleared and the
        ' label is not refreshed.
        If System.IO.File.Exists(CStr(txtFilePath.Text)) Then
          ImportZipAddressFile(txtFilePath.Text)
          txtFilePath.Clear()
          SetLastUpdatedDate()
        Else
          ' ファイルが存在しないエラー
          Throw New InputItemCheckException(txtFilePath, "ファイルが存在しません")
        End If
      Else
        ' The empty-path message is the text box tooltip set in SetToolTip, so editing that
        ' tooltip also changes this error text.
        Dim errMsg As String = Me.ttipDescription.GetToolTip(txtFilePath)
        ' 任意項目の入力チェックを行う場合は以下の行を記述すること
        Throw New InputItemCheckException(txtFilePath, errMsg)
      End If
    Catch oExcept As ArgumentException
      ' メッセージを表示し、該当コントロールにフォーカスを移す
      MessageBox.Show(oExcept.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
      ' ArgumentException and derived types are treated as input errors: the path box gets focus
      ' with its text selected, ready to be corrected. Other exceptions, including import
      ' failures, go to ShowExclamationMessage below.
      txtFilePath.Focus()
      txtFilePath.SelectAll()
    Catch oExcept As Exception
      ShowExclamationMessage(oExcept.Message, FormTitle, 100)
    End Try
  End Sub


#End Region

#Region " メソッド名 : txtFilePath_Enter" '更新日：2009/12/16
  ''' <summary>
  '''前の画面から遷移した時、コントロールの入力コメント表示
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks>[改定履歴]2009/12/16：新規作成</remarks>
  Private Sub txtFilePath_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilePath.Enter
    ' Copies the sender's tooltip to the status strip, so the input hint appears whenever the path
    ' box gets focus.
    Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))

  End Sub
#End Region

#Region " メソッド名 : SetToolTip"  '更新日：2009/12/15
  ''' <summary>
  '''コントロールにツールチップを設定
  ''' </summary>
  ''' <remarks>[改定履歴]2009/12/15：新規作成</remarks>
  Private Sub SetToolTip()
    Try
      'Back
      Me.ttipDescription.SetToolTip(Me.btnEsc, "メニューに戻ります")
      '要望入力
      Me.ttipDescription.SetToolTip(Me.btnF1, "要望入力画面に遷移します")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF2, "　")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF3, "　")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF4, "　")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF5, "　")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF6, "　")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF7, "　")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF8, "　")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF9, "　")
      'None
      Me.ttipDescription.SetToolTip(Me.btnF10, "　")

      'None
      Me.ttipDescription.SetToolTip(Me.btnF11, "　")
      'Execute
      '2011/03/11 ボタン文言変更(登録⇒取込)
      Me.ttipDescription.SetToolTip(Me.btnF12, "住所の郵便番号データを取り込みます")
      Me.ttipDescription.SetToolTip(Me.btnReference, "ファイル選択ダイアログを表示します")

      ' This text is also shown as the empty-path error in the F12 handler.
      Me.ttipDescription.SetToolTip(Me.txtFilePath, "必須項目です。住所の郵便番号データファイルパスを入力してください")

    Catch oExcept As Exception
      Throw
    End Try

  End Sub
#End Region

#Region " 関数名 : SetLastUpdatedDate"
  ''' <summary>
  ''' 住所の郵便番号データの最終更新日を取得して設定
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub SetLastUpdatedDate()
    Try
      '取り込み済みデータファイルzip1.csvの更新日時を取得してラベルに設定
      Dim ZipFilePath As String = String.Format("{0}{1}", g_rootDirDataDirPath, "zip\zip1.csv")
      ' zip1.csv stands for the whole import, since all three files are written in the same run.
      If System.IO.File.Exists(ZipFilePath) Then
        Me.lblLastUpdateDate.Text = System.IO.Directory.GetLastWriteTime(ZipFilePath).ToString("yyyy年MM月dd日 更新")
      Else
        Me.lblLastUpdateDate.Text = "取り込まれていません"
      End If
    Catch oExcept As Exception
      Throw
    End Try
  End Sub
#End Region

#Region "データ取り込み"

#Region " メソッド名 : ImportZipAddressFile"  '更新日：2011/03/16
  ''' <summary>
  '''CSVファイルのデータ取込
  ''' </summary>
  ''' <param name="filePath">インプットファイル</param>
  ''' <remarks>[改定履歴]2011/03/16：新規作成</remarks>
  Private Sub ImportZipAddressFile(ByVal filePath As String)

    ' ArrList1 collects prefecture rows, ArrList2 city rows and ArrList3 town rows; each list
    ' becomes one output file.
    Dim ArrList1 As New ArrayList
    Dim ArrList2 As New ArrayList
    Dim ArrList3 As New ArrayList

    Dim oldPrefName As String = String.Empty
    Dim oldCityName As String = String.Empty
    Dim upperTwnName As String = String.Empty
    Dim upperTwnNameKana As String = String.Empty

    Dim prefName As String = String.Empty
    Dim cityName As String = String.Empty
    Dim twnName As String = String.Empty

    ' Running parenthesis counters: index2 is the kana length with opening parentheses removed,
    ' and index1 the length with closing ones removed. They are equal only when both kinds occur
    ' equally often.
    Dim index1 As Integer = 0
    Dim index2 As Integer = 0

    ' One-based numbers of the next city row and the next town row to be added; they are written
    ' into the parent rows as start and end positions.
    Dim cityIndex As Integer = 1
    Dim townIndex As Integer = 1

    ' True when the previous row completed a town name, so the current row starts a new name.
    Dim flag As Boolean = True
    Dim prefNameKana As String = String.Empty
    Dim cityNameKana As String = String.Empty
    Dim twnNameKana As String = String.Empty

    Dim zipCode As String = String.Empty
    Dim InList As New ArrayList
    Dim Spl() As String


    Try

      Cursor = Cursors.WaitCursor

      ' ファイル読込
      Using reader As New StreamReader(filePath, System.Text.Encoding.GetEncoding("shift-jis"))
        ' Splitting on line feed alone leaves a carriage return on CRLF lines, which the Trim
        ' below removes. A trailing newline yields an empty last entry, which the loop skips.
        InList.AddRange(reader.ReadToEnd.Split(ControlChars.Lf))
        reader.Close()
      End Using

      Using dlg As New WaitingDialog("取り込み")
        '進捗バー設定
        dlg.ProgressMaximum = InList.Count
        dlg.Show()
        'CSVファイルの各項目は"で囲まれているため、"を除去してから,で分割する
        For Each lineText As String In InList

          ' Processes pending window messages on each row, so the progress dialog can repaint
          ' during a long import.
          Application.DoEvents()
          dlg.ProgressStep()
          If Not lineText = String.Empty Then

            Spl = lineText.Replace("""", String.Empty).Trim.Split(",")
            zipCode = Spl(ZipAddressColumn.郵便番号)             '郵便番号
            prefName = Spl(ZipAddressColumn.都道府県名)          '都道府県名
            cityName = Spl(ZipAddressColumn.市区町村名)           '市区町村名
            twnName = Spl(ZipAddressColumn.町域名)              '町域名
            prefNameKana = Spl(ZipAddressColumn.都道府県名ｶﾅ)          '都道府県名カナ
            cityNameKana = Spl(ZipAddressColumn.市区町村名ｶﾅ)          '市区町村名カナ
            twnNameKana = Spl(ZipAddressColumn.町域名ｶﾅ)             '町域名カナ

            '都道府県名がブレーク
            If Not oldPrefName = prefName Then
              ' Closes the previous prefecture by appending the number of its last city. Example:
              ' prefecture A starts as "kana,A,1"; after cities 1 and 2 cityIndex is 3, so the
              ' next prefecture turns that row into "kana,A,1,2".
              If 0 < ArrList1.Count Then
                ArrList1(ArrList1.Count - 1) = String.Format("{0},{1}", ArrList1(ArrList1.Count - 1), cityIndex - 1)
              End If
              ArrList1.Add(String.Format("{0},{1},{2}", prefNameKana, prefName, cityIndex))
              oldPrefName = prefName
            End If

            '市区町村名がブレーク
            If Not oldCityName = cityName Then
              If 0 < ArrList2.Count Then
                ArrList2(ArrList2.Count - 1) = String.Format("{0},{1}", ArrList2(ArrList2.Count - 1), townIndex - 1)
              End If
              ' townIndex is the number the first town of this city will get in zip3.csv; the row
              ' is closed with townIndex - 1 when the next city starts, or after the loop.
              ArrList2.Add(String.Format("{0},{1},{2}", cityNameKana, cityName, townIndex))
              oldCityName = cityName
              ' Only a change of city name starts a new city row, and the prefecture check above
              ' runs first so that a new prefecture records the city about to be added.
              cityIndex = cityIndex + 1
            End If


            ' For this placeholder the kana is cleared but the town name is kept. The counters are
            ' left untouched, so the flag below repeats its previous comparison.
            If twnNameKana.Equals("ｲｶﾆｹｲｻｲｶﾞﾅｲﾊﾞｱｲ") Then
              '「以下に掲載がない場合」の処理
              twnNameKana = String.Empty

            ElseIf flag = True Then
              '開く[BASE0]
              index2 = twnNameKana.Replace("(", String.Empty).Length
              '閉じる[BASE0]
              index1 = twnNameKana.Replace(")", String.Empty).Length

            Else
              '開く[BASE1]
              index2 = index2 + twnNameKana.Replace("(", String.Empty).Length
              '閉じる[BASE1]
              index1 = index1 + twnNameKana.Replace(")", String.Empty).Length

              ' 一つの住所
              twnName = upperTwnName + twnName
              twnNameKana = upperTwnNameKana + twnNameKana

            End If


            ' Example: kana "AB(C" gives 3 and 4, so the flag turns false and the row is held as
            ' the upper part. The next row, "D)", adds 2 and 1, bringing both counters to 5, so
            ' the joined "AB(CD)" is stored as one town.
            flag = index2 = index1

            If flag Then '住所は１行　完整

              ' Only complete rows are written and advance townIndex, so a name joined from
              ' several rows counts as one town.
              ArrList3.Add(String.Format("{0},{1},{2},{3},{4},{5},{6}", twnNameKana, zipCode, prefName, cityName, twnName, prefNameKana, cityNameKana))

              townIndex = townIndex + 1

            Else '住所は完整ではない
              ' An incomplete row is not written; the joined text so far is carried forward and
              ' prefixed to the following row.
              upperTwnName = twnName
              upperTwnNameKana = twnNameKana
            End If

          End If
        Next

        ' The last prefecture and the last city are never followed by a change, so their end
        ' positions are appended here, after the loop.
        If 0 < ArrList1.Count Then          '最後の都道府県の終了位置を設定
          ArrList1(ArrList1.Count - 1) = String.Format("{0},{1}", ArrList1(ArrList1.Count - 1), cityIndex - 1)
        End If
        If 0 < ArrList2.Count Then          '最後の市区町村の終了位置を設定
          ArrList2(ArrList2.Count - 1) = String.Format("{0},{1}", ArrList2(ArrList2.Count - 1), townIndex - 1)
        End If

        ' 出力先フォルダがなければ作成する
        System.IO.Directory.CreateDirectory(String.Format("{0}{1}", g_rootDirDataDirPath, "zip"))
        Dim ZipFilePath As String = String.Format("{0}{1}", g_rootDirDataDirPath, "zip\zip1.csv")
        ' The files are written only after every row has been parsed, so a row that throws leaves
        ' the existing files as they were; each file is overwritten, not appended to.
        Using writer As New StreamWriter(ZipFilePath, False, System.Text.Encoding.GetEncoding("shift-jis"))
          writer.WriteLine(Join(CType(ArrList1.ToArray(GetType(String)), String()), vbCrLf))
          writer.Close()
        End Using
        ZipFilePath = String.Format("{0}{1}", g_rootDirDataDirPath, "zip\zip2.csv")
        Using writer As New StreamWriter(ZipFilePath, False, System.Text.Encoding.GetEncoding("shift-jis"))
          writer.WriteLine(Join(CType(ArrList2.ToArray(GetType(String)), String()), vbCrLf))
          writer.Close()
        End Using
        ZipFilePath = String.Format("{0}{1}", g_rootDirDataDirPath, "zip\zip3.csv")
        Using writer As New StreamWriter(ZipFilePath, False, System.Text.Encoding.GetEncoding("shift-jis"))
          writer.WriteLine(Join(CType(ArrList3.ToArray(GetType(String)), String()), vbCrLf))
          writer.Close()
        End Using

        dlg.Close()

      End Using
      '取り込みが完了しました。
      ShowInformationMessage("取り込みが完了しました", FormTitle, 100)
    Catch oExcept As Exception
      Throw
    Finally
      Spl = Nothing
      ArrList1 = Nothing
      ArrList2 = Nothing
      ArrList3 = Nothing

      GC.Collect()
      ' Runs even when the import throws, so the wait cursor is always reset.
      Cursor = Cursors.Default
    End Try
  End Sub
#End Region
#End Region

End Class
