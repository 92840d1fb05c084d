' A modal dialog that lets the user pick a postal address from three comma-separated Shift-JIS
' tables, either by drilling down through three cascaded lists or by searching on zip code, kanji
' address or kana reading. On Load the three files are read into memory once. Each row of the
' first table holds a from/to row range into the second table, and each row of the second holds a
' range into the third, so SetAddress1, SetAddress2 and SetAddress3 must run in that order. Every
' search scans the third table and keeps the matched raw rows in an ArrayList that runs parallel
' to its list box, so a list index maps straight to its row. ViewSelectedValue turns the current
' row of the active tab into m_searchData, which the Selected* properties read after the dialog
' closes; choosing an entry sets the result to OK and closes the form.
#Region " Imports "

Imports TellaNex.Define
Imports System.ComponentModel
Imports System.IO
Imports System.Text

#End Region

Public Class AddressSelect

#Region " Private varitable "

    ''' <summary>
    ''' Upper bound on result rows per search; each search throws OverflowException before it would
    ''' add row number MacCount + 1 to its list.
    ''' </summary>
    Private MacCount As Decimal = 2000
    ''' <summary>
    ''' Returned by ShowDialog; stays Cancel unless tsmiSelected_Click sets OK before closing.
    ''' </summary>
    Private m_result As DialogResult = DialogResult.Cancel

    ''' <summary>
    ''' Sorted, CR-stripped rows currently shown in lstAddress1 to lstAddress3, in the same order as
    ''' the list items, so a list's SelectedIndex indexes its matching ArrayList.
    ''' </summary>
    Private m_viewAddressList1 As ArrayList
    Private m_viewAddressList2 As ArrayList
    Private m_viewAddressList3 As ArrayList

    ''' <summary>
    ''' Raw lines of zip1.csv, zip2.csv and zip3.csv split on LF, so each element may still end in
    ''' CR and the last one may be empty; readers strip CR and skip empty entries.
    ''' </summary>
    Private m_addressData1 As ArrayList
    Private m_addressData2 As ArrayList
    Private m_addressData3 As ArrayList

    ''' <summary>
    ''' Raw third-table rows matched by each search, kept index-for-index with lstZipcodeList,
    ''' lstAddressList and lstAddressKanaList.
    ''' </summary>
    Private m_resultZipcode As ArrayList
    Private m_resultAddress As ArrayList
    Private m_resultAddressKana As ArrayList

    ''' <summary>
    ''' Fields of the chosen third-table row: index 1 is the zip code, 2 to 4 are the address parts,
    ''' and 5, 6 and 0 are joined for the kana text. It is set only by ViewSelectedValue when a row
    ''' is selected and set to Nothing on every tab change, so the Selected* properties need a
    ''' current selection.
    ''' </summary>
    Private m_searchData() As String

    ''' <summary>
    ''' Formatted values built by ViewSelectedValue for the display box: the zip code with a hyphen,
    ''' the joined address and the joined kana text.
    ''' </summary>
    Private m_selectedZipcode As String
    Private m_selectedAddress As String
    Private m_selectedAddressKana As String
#End Region

#Region "Property"
    ''' <summary>
    ''' フォームタイトル
    ''' </summary>
    <Category("その他"), _
    Description("フォームのタイトルです。")> _
    Public ReadOnly Property FormTitle() As String
        Get
            ' Used as the caption of the error messages that every event handler shows.
            Return lblFormTitle.Text
        End Get
    End Property

    Public ReadOnly Property SelectedZipcode() As String
        Get
            ' Raw zip digits from the row, without the hyphen that ViewSelectedValue inserts for
            ' display.
            Return m_searchData(1)
        End Get
    End Property

    Public ReadOnly Property SelectedAddress1() As String
        Get
            Return m_searchData(2)
        End Get
    End Property

    Public ReadOnly Property SelectedAddress2() As String
        Get
            Return m_searchData(3)
        End Get
    End Property

    Public ReadOnly Property SelectedAddress3() As String
        Get
            ' A town field holding this fixed placeholder text is reported as empty, so callers
            ' get only a real town name or nothing.
            If m_searchData(4) <> "以下に掲載がない場合" Then
                Return m_searchData(4)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property SelectedAddress(Optional ByVal separator As Char = ","c) As String
        Get
            Dim address1 As String = m_searchData(2)
            Dim address2 As String = m_searchData(3)
            Dim address3 As String = m_searchData(4)
            ' Joins the three address parts with the separator and no filtering; for example,
            ' parts A, B and C with the default comma give "A,B,C". The third part is already
            ' empty when ViewSelectedValue found field 0 empty.
            Return String.Format("{1}{0}{2}{0}{3}", separator, address1, address2, address3)
        End Get
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を行ってください。
        m_viewAddressList1 = New ArrayList
        m_viewAddressList2 = New ArrayList
        m_viewAddressList3 = New ArrayList

        m_addressData1 = New ArrayList
        m_addressData2 = New ArrayList
        m_addressData3 = New ArrayList

        m_resultZipcode = New ArrayList
        m_resultAddress = New ArrayList
        m_resultAddressKana = New ArrayList
    End Sub
#End Region

#Region "Public Method"
    ''' <summary>
    ''' フォームを表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal zipcode As String, ByVal address As String) As DialogResult
        ' The zip code is trimmed, its hyphens are removed and it is made half-width, while the
        ' address is trimmed and made full-width, matching how SearchZipcode and SearchAddress
        ' normalise their input.
        Me.txtZipcode.Text = StrConv(zipcode.Trim.Replace("-", String.Empty), VbStrConv.Narrow)
        Me.txtAddress.Text = StrConv(address.Trim, VbStrConv.Wide)

        ' The opening tab follows the given values: a zip code wins over an address, and with
        ' neither the user starts on the drill-down tab.
        If Me.txtZipcode.Text <> String.Empty Then
            Me.tabSearch.SelectedTab = Me.tpgZipcodeSearch
        ElseIf Me.txtAddress.Text <> String.Empty Then
            Me.tabSearch.SelectedTab = Me.tpgAddressSearch
        Else
            Me.tabSearch.SelectedTab = Me.tpgAddressSelect
        End If

        ' Blocks until the form closes; the return value is m_result, not the base result, so only
        ' tsmiSelected_Click yields OK.
        MyBase.ShowDialog()
        Return m_result

    End Function
#End Region

#Region " Form Events "

    ''' <summary>
    ''' データの読込
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddressSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = My.Application.Info.Title

            ' ツールチップの設定
            SetToolTip()

            ' The files must be loaded before the lists are filled, because SetAddress1 to
            ' SetAddress3 read only from the in-memory data.
            ReadAddressFile()

            ' 初期表示
            SetAddress1()
            ' SetAddress2 reads lstAddress1.SelectedIndex and SetAddress3 reads
            ' lstAddress2.SelectedIndex, so this order must hold; SetAddress1 leaves index 0
            ' selected.
            SetAddress2()
            SetAddress3()

            ' テキストが入った状態で引き渡された場合は検索といっしょにする
            If Me.txtAddress.Text <> String.Empty Then
                ' Text passed to ShowDialog is searched at once. When both values were given, both
                ' searches run, and the zipcode search runs last, so focus ends on the zip code
                ' results.
                SearchAddress()
                Me.lstAddressList.Focus()
            End If

            If Me.txtZipcode.Text <> String.Empty Then
                SearchZipcode()
                Me.lstZipcodeList.Focus()
            End If

        Catch ex As Exception
            ' Any failure during loading, such as a missing data file, is reported in a message
            ' and the form stays open.
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

#Region " SearchClick "

    ''' <summary>
    ''' 郵便番号検索を実行する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnZipcodeSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZipcodeSearch.Click
        Try
            SearchZipcode()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 住所(漢字での検索)を実行する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnAddressSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddressSearch.Click
        Try
            SearchAddress()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 住所(仮名)での検索する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnAddressKanaSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressKanaSearch.Click
        Try
            SearchAddressKana()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

#End Region

    Private Sub tabSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabSearch.SelectedIndexChanged
        Try
            ' The result title and count apply only to the search tabs. The selection is then
            ' cleared and rebuilt from the new tab's current list, so m_searchData never carries a
            ' row from another tab.
            If Me.tabSearch.SelectedTab.Equals(Me.tpgAddressSelect) Then
                Me.lblResultTitle.Visible = False
                Me.lblResultCount.Visible = False
            Else
                Me.lblResultTitle.Visible = True
                Me.lblResultCount.Visible = True
            End If

            ' 検索データのクリア
            m_searchData = Nothing

            ' 選択されていれば選択されている値を表示する
            ViewSelectedValue()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 都道府県選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddress1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddress1.SelectedIndexChanged
        Try
            ' Refilling the town-area list here also clears lstAddress3 and selects its first
            ' entry, which in turn refreshes the town list through SetAddress3.
            SetAddress2()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 郡区選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddress2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddress2.SelectedIndexChanged
        Try
            ' Rebuilds the town list for the newly chosen area and selects its first row.
            SetAddress3()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    Private Sub lstAddress3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddress3.DoubleClick
        ' Double-click confirms only when a row is selected; PerformClick routes it through
        ' tsmiSelected_Click so every way of choosing sets OK the same way.
        If -1 < Me.lstAddress3.SelectedIndex Then
            Me.tsmiSelected.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 区町村域選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddress3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddress3.SelectedIndexChanged
        Try
            ' Refreshes m_searchData and the display box so the copy menu and the properties
            ' reflect the highlighted town.
            ViewSelectedValue()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 郵便番号リスト Enter
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstZipcodeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstZipcodeList.KeyPress
        ' Enter (CR) on a selected row confirms the choice just as double-click does.
        If e.KeyChar = ControlChars.Cr AndAlso -1 < Me.lstZipcodeList.SelectedIndex Then
            Me.tsmiSelected.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 郵便番号リスト DoubleClick
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstZipcodeList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstZipcodeList.DoubleClick
        If -1 < Me.lstZipcodeList.SelectedIndex Then
            Me.tsmiSelected.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 郵便番号選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstZipcodeList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstZipcodeList.SelectedIndexChanged
        Try
            ' Keeps the display box and m_searchData in step with the highlighted zip code result.
            ViewSelectedValue()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 住所(漢字)結果一覧 Enter
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddressList_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstAddressList.KeyPress
        ' Enter on a selected kanji-search result confirms it through the shared menu item.
        If e.KeyChar = ControlChars.Cr AndAlso -1 < Me.lstAddressList.SelectedIndex Then
            Me.tsmiSelected.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 住所(漢字)結果一覧 DoubleClick
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddressList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAddressList.DoubleClick
        If -1 < Me.lstAddressList.SelectedIndex Then
            Me.tsmiSelected.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 住所(漢字)選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddressList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddressList.SelectedIndexChanged
        Try
            ViewSelectedValue()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' 住所(仮名)結果一覧 Enter
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddressKanaList_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstAddressKanaList.KeyPress
        ' Enter on a selected kana-search result confirms it through the shared menu item.
        If e.KeyChar = ControlChars.Cr AndAlso -1 < Me.lstAddressKanaList.SelectedIndex Then
            Me.tsmiSelected.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 住所(仮名)結果一覧 DoubleClick
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddressKanaList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAddressKanaList.DoubleClick
        If -1 < Me.lstAddressKanaList.SelectedIndex Then
            Me.tsmiSelected.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 住所(仮名)選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstAddressKanaList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddressKanaList.SelectedIndexChanged
        Try
            ViewSelectedValue()
        Catch ex As Exception
            ShowExclamationMessage(ex.Message, FormTitle, 100)
        End Try
    End Sub

    ''' <summary>
    ''' データのコピー
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmsCopy_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsCopy.Opening
        ' The copy menu is enabled only while m_searchData holds a row, which is not the case
        ' right after a tab change until a list row is selected.
        Me.cmsCopy.Enabled = Not IsNothing(m_searchData)
    End Sub

    Private Sub tsmiSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSelected.Click
        ' The single point that marks the dialog as accepted; Close then returns control to
        ' ShowDialog, which returns m_result.
        m_result = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ttipDescription.Popup
        ' The tooltip balloon is suppressed and its text goes to the status strip instead, so the
        ' tooltips serve as status-bar help.
        e.Cancel = True
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(e.AssociatedControl)
    End Sub

    ''' <summary>
    ''' コントロールのEnter イベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtZipcode.Enter, btnZipcodeSearch.Enter _
    , txtAddress.Enter, btnAddressSearch.Enter _
    , txtAddressKana.Enter, btnAddressKanaSearch.Enter _
    , txtSelectAddress.Enter _
    , lstAddress1.Enter, lstAddress2.Enter, lstAddress3.Enter _
    , lstZipcodeList.Enter, lstAddressList.Enter, lstAddressKanaList.Enter

        ' Moving focus onto any listed control shows that control's help text in the status strip,
        ' even without hovering.
        Me.tsslDescription.Text = Me.ttipDescription.GetToolTip(CType(sender, Control))
    End Sub

#End Region

#Region " Private Method "
    ''' <summary>
    ''' ToolTipの設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolTip()
        ' Registers the help text that ToolTip1_Popup and Control_Enter later copy into the status
        ' strip.
        Try
            ' 検索ボタン
            Me.ttipDescription.SetToolTip(Me.btnZipcodeSearch, "住所(漢字)を検索します")
            Me.ttipDescription.SetToolTip(Me.btnAddressSearch, "住所を検索します")
            Me.ttipDescription.SetToolTip(Me.btnAddressKanaSearch, "住所を検索します")

            ' TabPage
            Me.ttipDescription.SetToolTip(Me.tpgAddressSelect, "住所を選択します")
            Me.ttipDescription.SetToolTip(Me.tpgZipcodeSearch, "郵便番号から住所を検索します")
            Me.ttipDescription.SetToolTip(Me.tpgAddressSearch, "住所(漢字)から住所を検索します")
            Me.ttipDescription.SetToolTip(Me.tpgAddressKanaSearch, "住所(仮名)から住所を検索します")

            ' テキスト入力欄
            Me.ttipDescription.SetToolTip(Me.txtZipcode, "郵便番号を入力してください")
            Me.ttipDescription.SetToolTip(Me.txtAddress, "住所を入力してください")
            Me.ttipDescription.SetToolTip(Me.txtAddressKana, "住所(仮名)をしてください")

            Me.ttipDescription.SetToolTip(Me.txtSelectAddress, "選択された住所です")
            Me.ttipDescription.SetToolTip(Me.lstAddress1, "都道府県の一覧です")
            Me.ttipDescription.SetToolTip(Me.lstAddress2, "市区町村の一覧です")
            Me.ttipDescription.SetToolTip(Me.lstAddress3, "町域の一覧です")
            Me.ttipDescription.SetToolTip(Me.lstZipcodeList, "検索結果です")
            Me.ttipDescription.SetToolTip(Me.lstAddressList, "検索結果です")
            Me.ttipDescription.SetToolTip(Me.lstAddressKanaList, "検索結果です")


        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' 住所ファイルの読込
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadAddressFile()
        Dim fileName As String
        Dim addressReader As StreamReader

        Try
            ' The data root is joined by plain concatenation, so it must already end in a
            ' directory separator.
            fileName = String.Format("{0}{1}", VariableDefine.g_rootDirDataDirPath, "zip\zip1.csv")
            Using fileReader As New StreamReader(fileName, System.Text.Encoding.GetEncoding("Shift-jis"))
                ' Splitting on LF alone leaves a CR on each line of a CRLF file and an empty last
                ' element after a final newline; both are handled by the readers.
                m_addressData1.AddRange(fileReader.ReadToEnd.Split(ControlChars.Lf))
                fileReader.Close()
            End Using

            fileName = String.Format("{0}{1}", VariableDefine.g_rootDirDataDirPath, "zip\zip2.csv")
            ' The second and third files use an explicit Try/Finally instead of Using, with the
            ' same effect of disposing the reader even when reading fails.
            addressReader = New StreamReader(fileName, System.Text.Encoding.GetEncoding("Shift-jis"))
            Try
                m_addressData2.AddRange(addressReader.ReadToEnd.Split(ControlChars.Lf))
                addressReader.Close()
            Finally
                If Not IsNothing(addressReader) Then
                    addressReader.Dispose()
                End If
            End Try

            fileName = String.Format("{0}{1}", VariableDefine.g_rootDirDataDirPath, "zip\zip3.csv")
            addressReader = New StreamReader(fileName, System.Text.Encoding.GetEncoding("Shift-jis"))
            Try
                m_addressData3.AddRange(addressReader.ReadToEnd.Split(ControlChars.Lf))
                addressReader.Close()
            Finally
                If Not IsNothing(addressReader) Then
                    addressReader.Dispose()
                End If
            End Try
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 都道府県セット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAddress1()
        Dim address1() As String
        Dim oldFirstAddress1 As String = String.Empty
        Dim newFirstAddress1 As String = String.Empty

        Try
            ' BeginUpdate/EndUpdate stop the list from redrawing for each added item; EndUpdate is
            ' in Finally so the list is released even on error.
            Me.lstAddress1.BeginUpdate()
            Me.lstAddress1.Items.Clear()
            Me.m_viewAddressList1.Clear()

            ' 郡区情報を作成する
            For Each item As String In Me.m_addressData1
                If Not item = String.Empty Then
                    ' CR is stripped so that the last comma field and the sort key carry no
                    ' line-ending character.
                    Me.m_viewAddressList1.Add(item.Replace(ControlChars.Cr, String.Empty))
                End If
            Next item

            ' 読込む
            Me.m_viewAddressList1.Sort()
            ' Sorting first groups rows by their first field, which the header logic below depends
            ' on; the list items are added in this same order, so list index and ArrayList index
            ' match.
            For Each item As String In Me.m_viewAddressList1
                If Not item = String.Empty Then
                    ' 文字列を分割
                    address1 = item.Split(","c)

                    ' 先頭1字を取得し、半角を全角に変換
                    newFirstAddress1 = StrConv(address1(0).Substring(0, 1), VbStrConv.Wide)

                    ' 比較対象と違う場合は設定。同じ場合はブランクに変換
                    If oldFirstAddress1 <> newFirstAddress1 Then
                        oldFirstAddress1 = newFirstAddress1
                    Else
                        newFirstAddress1 = "　"
                    End If

                    ' リストに設定
                    Me.lstAddress1.Items.Add(String.Format("{0}　{1}", newFirstAddress1, address1(1)))
                End If
            Next item
            ' Setting index 0 raises SelectedIndexChanged, which cascades into SetAddress2; an
            ' empty first table makes this assignment throw, and the error is passed up to Load.
            Me.lstAddress1.SelectedIndex = 0

        Catch ex As Exception
            Throw
        Finally
            Me.lstAddress1.EndUpdate()
            address1 = Nothing
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' 市区町村セット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAddress2()
        Dim address2() As String
        Dim topPage As Integer = 1
        Dim from As Integer
        Dim [to] As Integer
        Dim oldFirstAddress2 As String = String.Empty
        Dim newFirstAddress2 As String = "　"
        Dim address1() As String

        Try
            Me.lstAddress2.BeginUpdate()
            Me.lstAddress3.BeginUpdate()

            ' Fields 2 and 3 of the chosen first-table row give the first and last row numbers of
            ' the block in the second table; for example, 5 and 7 select the 5th to 7th non-empty
            ' lines.
            address1 = m_viewAddressList1.Item(Me.lstAddress1.SelectedIndex).ToString.Split(","c)
            from = CInt(address1(2))
            [to] = CInt(address1(3))

            Me.lstAddress2.Items.Clear()
            Me.lstAddress3.Items.Clear()
            Me.m_viewAddressList2.Clear()
            Me.m_viewAddressList3.Clear()

            ' 郡区情報を作成する
            For Each item As String In Me.m_addressData2
                If Not item = String.Empty Then
                    ' Rows are counted from 1 over non-empty lines only; the loop stops once the
                    ' counter passes the end of the range, and rows before the start are skipped
                    ' but still counted.
                    If [to] < topPage Then
                        Exit For
                    ElseIf from <= topPage Then
                        Me.m_viewAddressList2.Add(item.Replace(ControlChars.Cr, String.Empty))
                    End If
                    topPage = topPage + 1
                End If
            Next item

            ' 読込む
            Me.m_viewAddressList2.Sort()
            ' The header character comes from field 0 and the visible name from field 1, as in
            ' SetAddress1; the range into the third table stays in fields 2 and 3 for SetAddress3.
            For Each item As String In Me.m_viewAddressList2
                ' 文字列を分割
                address2 = item.Split(","c)

                ' 先頭1字を取得し、半角を全角に変換
                newFirstAddress2 = StrConv(address2(0).Substring(0, 1), VbStrConv.Wide)

                ' 比較対象と違う場合は設定。同じ場合はブランクに変換
                If oldFirstAddress2 <> newFirstAddress2 Then
                    oldFirstAddress2 = newFirstAddress2
                Else
                    newFirstAddress2 = "　"
                End If

                ' リストに設定
                Me.lstAddress2.Items.Add(String.Format("{0}　{1}", newFirstAddress2, address2(1)))
            Next item
            ' Selecting the first area raises SelectedIndexChanged, which refills the town list
            ' through SetAddress3.
            Me.lstAddress2.SelectedIndex = 0

        Catch ex As Exception
            Throw
        Finally
            Me.lstAddress2.EndUpdate()
            Me.lstAddress3.EndUpdate()
            address2 = Nothing
            address1 = Nothing
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' 町域セット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAddress3()
        Dim address3() As String
        Dim topPage As Integer = 1
        Dim from As Integer
        Dim [to] As Integer
        Dim oldFirstAddress3 As String = String.Empty
        Dim newFirstAddress3 As String = "　"
        Dim address2() As String

        Try
            Me.lstAddress3.BeginUpdate()
            ' Fields 2 and 3 of the chosen area row are the 1-based range of non-empty third-table
            ' lines, counted in file order before sorting.
            address2 = m_viewAddressList2.Item(Me.lstAddress2.SelectedIndex).ToString.Split(","c)
            from = CInt(address2(2))
            [to] = CInt(address2(3))

            Me.lstAddress3.Items.Clear()
            Me.m_viewAddressList3.Clear()

            ' 郡区情報を作成する
            For Each item As String In Me.m_addressData3
                If Not item = String.Empty Then
                    ' Same range walk as in SetAddress2: rows with a counter from 'from' to 'to'
                    ' are kept, and the loop ends once the counter passes 'to'.
                    If [to] < topPage Then
                        Exit For
                    ElseIf from <= topPage Then
                        Me.m_viewAddressList3.Add(item.Replace(ControlChars.Cr, String.Empty))
                    End If
                    topPage = topPage + 1

                End If
            Next item

            ' 読込む
            Me.m_viewAddressList3.Sort()
            For Each item As String In Me.m_viewAddressList3
                ' 文字列を分割
                address3 = item.Split(","c)

                ' When field 0 is empty the header is not recomputed, so the prefix from the
                ' previous row is reused; ViewSelectedValue also blanks the town part for such
                ' rows.
                If Not address3(0).ToString.Equals(String.Empty) Then

                    ' 先頭1字を取得し、半角を全角に変換
                    newFirstAddress3 = StrConv(address3(0).Substring(0, 1), VbStrConv.Wide)

                    ' 比較対象と違う場合は設定。同じ場合はブランクに変換
                    If oldFirstAddress3 <> newFirstAddress3 Then
                        oldFirstAddress3 = newFirstAddress3
                    Else
                        newFirstAddress3 = "　"
                    End If
                End If
                ' Every row is added, whatever its field 0, so lstAddress3 stays index-for-index
                ' with m_viewAddressList3; field 4 is the town name shown.
                Me.lstAddress3.Items.Add(String.Format("{0}　{1}", newFirstAddress3, address3(4)))
            Next item
            ' Selecting the first town raises SelectedIndexChanged, which refreshes the display
            ' through ViewSelectedValue.
            Me.lstAddress3.SelectedIndex = 0

        Catch ex As Exception
        Finally
            ' Any exception in this method is caught without a rethrow, so callers receive no
            ' error from it.
            Me.lstAddress3.EndUpdate()
            address2 = Nothing
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' 郵便番号検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchZipcode()
        Dim temp() As String = Nothing
        Dim targetZipcode As String

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Input is normalised like the ShowDialog argument: trimmed, made half-width, and
            ' stripped of hyphens.
            targetZipcode = StrConv(Me.txtZipcode.Text.Trim, VbStrConv.Narrow).Replace("-", String.Empty)
            Me.lstZipcodeList.BeginUpdate()
            Me.lstZipcodeList.Items.Clear()
            Me.txtSelectAddress.Clear()
            m_resultZipcode.Clear()
            For Each item As String In Me.m_addressData3
                If Not item = String.Empty Then
                    item = item.Replace(ControlChars.Cr, String.Empty)
                    ' 件数チェック 件数が多すぎる場合は中断
                    If MacCount < (Me.lstZipcodeList.Items.Count + 1) Then
                        Throw New OverflowException(String.Format("検索結果が多すぎます{0}条件を絞り込んで再度検索してください", Microsoft.VisualBasic.vbCrLf))
                    End If

                    temp = item.Split(","c)
                    ' Prefix match on field 1: for example, "100" keeps every zip code starting
                    ' with 100, and empty input matches every row and soon reaches the limit.
                    If temp(1).StartsWith(targetZipcode) Then
                        Me.lstZipcodeList.Items.Add(String.Format("{0}  {1} {2} {3}", temp(1), temp(2), temp(3), temp(4)))
                        m_resultZipcode.Add(item)
                    End If
                End If
            Next item
        Catch ex As OverflowException
            ' Too many results stop the scan with a message but keep the rows found so far;
            ' Finally still updates the count and selects the first row.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            Throw
        Finally
            temp = Nothing
            Me.lstZipcodeList.EndUpdate()
            ' The count label is refreshed on every exit path, including the limit case; the
            ' format adds thousands separators, so 2000 shows as "2,000 件".
            Me.lblResultCount.Text = String.Format("{0} 件", Me.lstZipcodeList.Items.Count.ToString("###,##0"))
            Me.Cursor = Cursors.Default
            ' 検索して一番上は選択しておく
            If 0 < Me.lstZipcodeList.Items.Count Then
                ' Selecting the top result raises SelectedIndexChanged, so ViewSelectedValue fills
                ' the display and m_searchData right away.
                Me.lstZipcodeList.SelectedIndex = 0
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 住所(漢字)検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchAddress()
        Dim address As String
        Dim temp() As String = Nothing
        Dim joinedAddress As String

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Input is made full-width before full-width spaces are removed, so half-width spaces
            ' typed by the user are removed too.
            address = StrConv(Me.txtAddress.Text.Trim, VbStrConv.Wide).Replace("　", String.Empty)
            Me.lstAddressList.BeginUpdate()
            Me.lstAddressList.Items.Clear()
            Me.txtSelectAddress.Clear()
            m_resultAddress.Clear()
            For Each item As String In Me.m_addressData3
                If Not item = String.Empty Then
                    item = item.Replace(ControlChars.Cr, String.Empty)
                    ' 件数チェック 件数が多すぎる場合は中断
                    If MacCount < (Me.lstAddressList.Items.Count + 1) Then
                        Throw New OverflowException(String.Format("検索結果が多すぎます{0}条件を絞り込んで再度検索してください", Microsoft.VisualBasic.vbCrLf))
                    End If

                    temp = item.Split(","c)
                    ' Substring search over address fields 2 to 4 joined without spaces; for
                    ' example, a query spanning two parts still matches because the parts are
                    ' joined directly.
                    joinedAddress = String.Format("{0}{1}{2}", temp(2), temp(3), temp(4))
                    If -1 < joinedAddress.IndexOf(address) Then
                        Me.lstAddressList.Items.Add(String.Format("{0}  {1} {2} {3}", temp(1), temp(2), temp(3), temp(4)))
                        m_resultAddress.Add(item)
                    End If
                End If
            Next item
        Catch ex As OverflowException
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            Throw
        Finally
            temp = Nothing
            Me.lstAddressList.EndUpdate()
            Me.lblResultCount.Text = String.Format("{0} 件", Me.lstAddressList.Items.Count.ToString("###,##0"))
            Me.Cursor = Cursors.Default
            ' 検索して一番上は選択しておく
            If 0 < Me.lstAddressList.Items.Count Then
                Me.lstAddressList.SelectedIndex = 0
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 住所(仮名)検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchAddressKana()
        Dim temp() As String = Nothing
        Dim targetKana As String
        Dim joinedAddress As String

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Input is made half-width before half-width spaces are removed, so full-width spaces
            ' are removed as well; the data fields must be half-width kana to match.
            targetKana = StrConv(Me.txtAddressKana.Text.Trim, VbStrConv.Narrow).Replace(" ", String.Empty)
            Me.lstAddressKanaList.BeginUpdate()
            Me.lstAddressKanaList.Items.Clear()
            Me.txtSelectAddress.Clear()
            m_resultAddressKana.Clear()
            For Each item As String In Me.m_addressData3
                If Not item = String.Empty Then
                    item = item.Replace(ControlChars.Cr, String.Empty)
                    ' 件数チェック 件数が多すぎる場合は中断
                    If MacCount < (Me.lstAddressKanaList.Items.Count + 1) Then
                        Throw New OverflowException(String.Format("検索結果が多すぎます{0}条件を絞り込んで再度検索してください", Microsoft.VisualBasic.vbCrLf))
                    End If

                    temp = item.Split(","c)
                    ' The kana text is fields 5, 6 and 0 in that order, the same order
                    ' ViewSelectedValue uses for display.
                    joinedAddress = String.Format("{0}{1}{2}", temp(5), temp(6), temp(0))
                    If -1 < joinedAddress.IndexOf(targetKana) Then
                        Me.lstAddressKanaList.Items.Add(String.Format("{0}  {1} {2} {3}", temp(1), temp(2), temp(3), temp(4)))
                        m_resultAddressKana.Add(item)
                    End If
                End If
            Next item
        Catch ex As OverflowException
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            Throw
        Finally
            temp = Nothing
            Me.lstAddressKanaList.EndUpdate()
            Me.lblResultCount.Text = String.Format("{0} 件", Me.lstAddressKanaList.Items.Count.ToString("###,##0"))
            Me.Cursor = Cursors.Default

            ' 検索して一番上は選択しておく
            If 0 < Me.lstAddressKanaList.Items.Count Then
                Me.lstAddressKanaList.SelectedIndex = 0
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 選択されている値を表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ViewSelectedValue()
        Dim blank As String
        Dim selectedData As String = String.Empty

        Try
            ' Everything shown is cleared first, so a tab or list with no selection leaves the box
            ' empty; m_searchData is not reset here and keeps the last row until a tab change.
            Me.txtSelectAddress.Clear()
            Me.m_selectedZipcode = String.Empty
            Me.m_selectedAddress = String.Empty
            Me.m_selectedAddressKana = String.Empty

            ' Each tab reads its own list and parallel ArrayList; the search tabs also refresh the
            ' count label and send focus back to their input box.
            If Me.tabSearch.SelectedTab.Equals(Me.tpgAddressSelect) Then
                If -1 < Me.lstAddress3.SelectedIndex Then
                    selectedData = Me.m_viewAddressList3.Item(Me.lstAddress3.SelectedIndex).ToString
                End If

            ElseIf Me.tabSearch.SelectedTab.Equals(Me.tpgZipcodeSearch) Then
                If -1 < Me.lstZipcodeList.SelectedIndex Then
                    selectedData = Me.m_resultZipcode.Item(Me.lstZipcodeList.SelectedIndex).ToString
                End If
                Me.lblResultCount.Text = String.Format("{0} 件", Me.lstZipcodeList.Items.Count.ToString("###,##0"))
                Me.txtZipcode.Focus()

            ElseIf Me.tabSearch.SelectedTab.Equals(Me.tpgAddressSearch) Then
                If -1 < Me.lstAddressList.SelectedIndex Then
                    selectedData = Me.m_resultAddress.Item(Me.lstAddressList.SelectedIndex).ToString
                End If
                Me.lblResultCount.Text = String.Format("{0} 件", Me.lstAddressList.Items.Count.ToString("###,##0"))
                Me.txtAddress.Focus()

            ElseIf Me.tabSearch.SelectedTab.Equals(Me.tpgAddressKanaSearch) Then
                If -1 < Me.lstAddressKanaList.SelectedIndex Then
                    selectedData = Me.m_resultAddressKana.Item(Me.lstAddressKanaList.SelectedIndex).ToString
                End If
                Me.lblResultCount.Text = String.Format("{0} 件", Me.lstAddressKanaList.Items.Count.ToString("###,##0"))
                Me.txtAddressKana.Focus()

            End If

            ' Nothing is parsed when no row is selected, which keeps the properties on the
            ' previous m_searchData.
            If selectedData <> String.Empty Then
                Me.m_selectedZipcode = String.Empty
                Me.m_selectedAddress = String.Empty
                Me.m_selectedAddressKana = String.Empty
                Me.m_searchData = selectedData.Replace(ControlChars.Cr, String.Empty).Split(","c)
                ' A row with an empty field 0 has its town part blanked, so neither the display
                ' nor the properties show that field.
                If Me.m_searchData(0).Equals(String.Empty) Then
                    Me.m_searchData(4) = String.Empty
                End If
                ' A hyphen is inserted after the third digit for display, so "1000001" shows as
                ' "100-0001"; field 1 must hold at least three characters.
                Me.m_selectedZipcode = m_searchData(1).Insert(3, "-")
                Me.m_selectedAddress = String.Format("{0}{1}{2}", Me.m_searchData(2), Me.m_searchData(3), Me.m_searchData(4))
                ' The padding is the Shift-JIS byte length of the formatted zip code plus one
                ' space, for example 9 spaces for "100-0001", so the kana line starts under the
                ' address on the line above.
                blank = String.Empty.PadRight(System.Text.Encoding.GetEncoding("shift-jis").GetByteCount(Me.m_selectedZipcode) + 1, Chr(32))
                Me.m_selectedAddressKana = String.Format("{0}{1}{2}", Me.m_searchData(5), Me.m_searchData(6), Me.m_searchData(0))
                ' The first line holds the zip code and the address, and the second line holds the
                ' padding and the kana text.
                Me.txtSelectAddress.Text = String.Format("{0} {1}{2}{3}{4}", Me.m_selectedZipcode, Me.m_selectedAddress, Microsoft.VisualBasic.vbCrLf, blank, Me.m_selectedAddressKana)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
