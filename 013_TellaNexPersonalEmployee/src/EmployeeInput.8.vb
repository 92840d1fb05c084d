Partial Public Class EmployeeInput

#Region "定数定義"

    ' 入力桁数（DataBaseDefine.dtEmployee の列長と同じ値。ツールチップの案内に使う）
    Private Const MAX_LEN_CD As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenEmployeeNO              ' 社員番号（20）
    ''' <summary>
    ''' Four-digit year, two-digit month and day, and two slashes: 4 + 1 + 2 + 1 + 2 = 10
    ''' characters.
    ''' </summary>
    Private Const DATE_LENGTH As Integer = 10                                                                   ' "yyyy/MM/dd"
    Private Const MAX_LEN_ZIPCODE As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenZipCode            ' 郵便番号（8）
    Private Const MAX_LEN_PREFECTURES As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenPrefecture      ' 都道府県（8バイト）
    Private Const MAX_LEN_ADDRESS As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenCity               ' 市町村・番地・その他（60バイト）
    ''' <summary>
    ''' Byte limits hold half as many full-width characters: the 60-byte address allows 30
    ''' full-width characters, or 60 half-width ones.
    ''' </summary>
    Private Const BYTE_LANG_JP As Integer = 2                                                                   ' 全角1文字のバイト数
    Private Const MAX_LEN_TEL As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenTelephone              ' 電話番号・携帯番号（15）
    Private Const MAX_LEN_MAILADDRESS As Integer = TellaNex.Define.DataBaseDefine.dtEmployee.LenMailAddress    ' メールアドレス（60）

#End Region

#Region "列挙体"

    ''' <summary>
    ''' 資格の隠しリスト（lstQualificationID）の1件を vbBack で分けた項目位置
    ''' （0:資格ID 1:取得時期 2:資格名 3:行状態）
    ''' </summary>
    Private Enum eEmpQualification
        ''' <summary>
        ''' Only the row-state position is named. Splitting one list item on vbBack gives four
        ''' parts, and index 3 holds the row state.
        ''' </summary>
        DataState = 3
    End Enum

#End Region

End Class
