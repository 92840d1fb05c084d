' Supplies a provider-neutral parameter object and an ordered list of such parameters, so
' parameters can be described without choosing SQL Server or OLE DB types. DbParameter is a plain
' holder for the IDbDataParameter settings: every constructor funnels into the ten-argument one,
' which fills in defaults for whatever the caller leaves out, and no value is validated.
' DbParameterCollection keeps parameters in an ArrayList in insertion order. Its name-based
' members find an entry by a linear scan on ParameterName and then act on that index, while the
' IList members work by object identity or position.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Collections

''' <summary>
''' Each setter stores the value exactly as given, with no range or type check, and DbType and Value
''' are not kept in step with each other.
''' </summary>
Public Class DbParameter : Implements IDbDataParameter
  ' メンバー変数定義
  Private _value As Object
  Private _name As String
  Private _dbType As DbType
  Private _direction As ParameterDirection
  Private _isNullable As Boolean
  Private _sourceColumn As String
  Private _sourceVersion As DataRowVersion
  Private _precision As Byte
  Private _scale As Byte
  Private _size As Integer

  ' DbType プロパティー定義
  Public Property DbType() As DbType Implements IDbDataParameter.DbType
    Get
      Return _dbType
    End Get
    Set(ByVal Value As DbType)
      _dbType = Value
    End Set
  End Property
  ''' <summary>
  ''' Every shorter constructor sets Input; Output or ReturnValue must be set here or through the
  ''' ten-argument constructor.
  ''' </summary>
  Public Property Direction() As ParameterDirection Implements IDbDataParameter.Direction
    Get
      Return _direction
    End Get
    Set(ByVal Value As ParameterDirection)
      _direction = Value
    End Set
  End Property
  ''' <summary>
  ''' Read-only, so the ten-argument constructor is the only way to make it True.
  ''' </summary>
  ReadOnly Property IsNullable() As Boolean Implements IDbDataParameter.IsNullable
    Get
      Return _isNullable
    End Get
  End Property
  Public Property ParameterName() As String Implements IDbDataParameter.ParameterName
    Get
      Return _name
    End Get
    Set(ByVal Value As String)
      _name = Value
    End Set
  End Property
  Public Property SourceColumn() As String Implements IDbDataParameter.SourceColumn
    Get
      Return _sourceColumn
    End Get
    Set(ByVal Value As String)
      _sourceColumn = Value
    End Set
  End Property
  Public Property SourceVersion() As DataRowVersion Implements IDbDataParameter.SourceVersion
    Get
      Return _sourceVersion
    End Get
    Set(ByVal Value As DataRowVersion)
      _sourceVersion = Value
    End Set
  End Property
  ''' <summary>
  ''' Stored as any Object; constructors without a value argument leave it Nothing.
  ''' </summary>
  Public Property Value() As Object Implements IDbDataParameter.Value
    Get
      Return _value
    End Get
    Set(ByVal Value As Object)
      _value = Value
    End Set
  End Property
  ''' <summary>
  ''' Precision and Scale are 0 from every shorter constructor; only the ten-argument constructor or
  ''' these setters give them other values.
  ''' </summary>
  Public Property Precision() As Byte Implements IDbDataParameter.Precision
    Get
      Return _precision
    End Get
    Set(ByVal Value As Byte)
      _precision = Value
    End Set
  End Property
  Public Property Scale() As Byte Implements IDbDataParameter.Scale
    Get
      Return _scale
    End Get
    Set(ByVal Value As Byte)
      _scale = Value
    End Set
  End Property
  ''' <summary>
  ''' Stays 0 unless a constructor with a size argument or this setter supplies one.
  ''' </summary>
  Public Property Size() As Integer Implements IDbDataParameter.Size
    Get
      Return _size
    End Get
    Set(ByVal Value As Integer)
      _size = Value
    End Set
  End Property

  ' DbParameter 初期化処理
  Public Sub New()
    ' Defaults for every field: empty name, DbType.Object, size 0, Input, not nullable, precision
    ' and scale 0, empty source column, DataRowVersion.Current and a Nothing value; each overload
    ' below changes only the arguments it names.
    Me.New(String.Empty, System.Data.DbType.Object, 0, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing)
  End Sub
  Public Sub New(ByVal parameterName As String)
    Me.New(parameterName, System.Data.DbType.Object, 0, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing)
  End Sub
  Public Sub New(ByVal parameterName As String, ByVal value As Object)
    Me.New(parameterName, System.Data.DbType.Object, 0, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, value)
  End Sub
  Public Sub New(ByVal parameterName As String, ByVal dbType As DbType)
    Me.New(parameterName, dbType, 0, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing)
  End Sub
  Public Sub New(ByVal parameterName As String, ByVal dbType As DbType, ByVal value As Object)
    Me.New(parameterName, dbType, 0, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, value)
  End Sub
  Public Sub New(ByVal parameterName As String, ByVal dbType As DbType, ByVal size As Integer)
    Me.New(parameterName, dbType, size, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing)
  End Sub
  Public Sub New(ByVal parameterName As String, ByVal dbType As DbType, ByVal size As Integer, ByVal sourceColumn As String)
    Me.New(parameterName, dbType, size, ParameterDirection.Input, False, 0, 0, sourceColumn, DataRowVersion.Current, Nothing)
  End Sub
  ''' <summary>
  ''' The single place where fields are assigned; arguments are stored unchanged, so a Nothing name
  ''' or a negative size is kept as given.
  ''' </summary>
  Public Sub New(ByVal parameterName As String, ByVal dbType As DbType, ByVal size As Integer, ByVal direction As ParameterDirection, _
      ByVal isNullable As Boolean, ByVal precision As Byte, ByVal scale As Byte, _
      ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion, ByVal value As Object)
    _name = parameterName
    _dbType = dbType
    _size = size
    _direction = direction
    _isNullable = isNullable
    _precision = precision
    _scale = scale
    _sourceColumn = sourceColumn
    _sourceVersion = sourceVersion
    _value = value
  End Sub

  '' パラメータ　名　作成処理
  Public Shared Function MakeParameterName(ByVal columnName As String) As String
    Try
      ' Prefixes '@' to the column name with no trimming or escaping, so 'CustomerId' becomes
      ' '@CustomerId'.
      Return String.Format("@{0}", columnName)
    Catch exception As Exception
      Throw
    End Try
  End Function
End Class

''' <summary>
''' The untyped IList and IDataParameterCollection members sit beside typed DbParameter overloads,
''' so code holding this concrete type gets DbParameter results while interface callers see Object.
''' </summary>
Public Class DbParameterCollection : Implements IDataParameterCollection, IList, ICollection, IEnumerable
  ' DbParameterCollection メンバー定義
  Private m_parameterCollection As New ArrayList
  ''' <summary>
  ''' Holds the index found by the latest name-based Item access; Clear resets it to -1, the
  ''' not-found value of IndexOf.
  ''' </summary>
  Private _currentIndex As Integer = -1

  '' プロパティー定義
  Default Public Property Item(ByVal intIndex As Integer) As DbParameter
    Get
      ' Access by position: an index outside 0 to Count - 1 makes ArrayList throw
      ' ArgumentOutOfRangeException, and the CType throws if an element added through IList is not
      ' a DbParameter.
      Return CType(m_parameterCollection.Item(intIndex), DbParameter)
    End Get
    Set(ByVal Value As DbParameter)
      m_parameterCollection.Item(intIndex) = Value
    End Set
  End Property

  Default Public Property Item(ByVal strParameter As String) As DbParameter
    Get
      ' A missing name makes IndexOf return -1, so ArrayList.Item(-1) throws
      ' ArgumentOutOfRangeException instead of returning Nothing; the setter likewise only
      ' replaces an existing entry and never adds one.
      _currentIndex = Me.IndexOf(strParameter)
      Item = CType(m_parameterCollection.Item(_currentIndex), DbParameter)
    End Get
    Set(ByVal Value As DbParameter)
      _currentIndex = Me.IndexOf(strParameter)
      m_parameterCollection.Item(_currentIndex) = Value
    End Set
  End Property

  '' プロパティー定義
  Private Property IDataParameterCollection_Item(ByVal strParameterName As String) As Object Implements IDataParameterCollection.Item
    Get
      ' Same lookup as the typed name indexer, but it returns and accepts Object, so the setter
      ' can store a value that is not a DbParameter under an existing name.
      _currentIndex = Me.IndexOf(strParameterName)
      IDataParameterCollection_Item = m_parameterCollection.Item(_currentIndex)
    End Get
    Set(ByVal value As Object)
      _currentIndex = Me.IndexOf(strParameterName)
      m_parameterCollection.Item(_currentIndex) = value
    End Set
  End Property

  Private Property IList_Item(ByVal index As Integer) As Object Implements IList.Item
    Get
      ' The getter goes through the typed indexer and so casts to DbParameter, while the setter
      ' writes straight into the list without that cast.
      IList_Item = Item(index)
    End Get
    Set(ByVal value As Object)
      CType(m_parameterCollection, IList).Item(index) = value
    End Set
  End Property

  ''' <summary>
  ''' The backing ArrayList is created with New, so this and IsReadOnly both report False and the
  ''' list grows and accepts writes.
  ''' </summary>
  ReadOnly Property IsFixedSize() As Boolean Implements IList.IsFixedSize
    Get
      Return m_parameterCollection.IsFixedSize
    End Get
  End Property

  ReadOnly Property IsReadOnly() As Boolean Implements IList.IsReadOnly
    Get
      Return m_parameterCollection.IsReadOnly
    End Get
  End Property

  ReadOnly Property Count() As Integer Implements ICollection.Count
    Get
      Return m_parameterCollection.Count
    End Get
  End Property

  ''' <summary>
  ''' A plain ArrayList is not synchronized, so this reports False; code sharing the collection
  ''' across threads must lock SyncRoot itself.
  ''' </summary>
  ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
    Get
      Return m_parameterCollection.IsSynchronized
    End Get
  End Property

  ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
    Get
      Return m_parameterCollection.SyncRoot
    End Get
  End Property

  '' DbParameterCollection コンストラクタ
  Public Sub New()
  End Sub

  '' メソッド定義
  Public Function IndexOf(ByVal parameter As DbParameter) As Integer
    ' DbParameter does not override Equals, so this matches by reference: a separate parameter
    ' with the same name and value is not found. Each element is converted to DbParameter as it is
    ' read, so an object of another type stored through IList makes the scan throw.
    Dim _currentParameter As DbParameter
    Dim returnVal As Integer = -1
    Try
      For intCurrent As Integer = 0 To m_parameterCollection.Count - 1
        _currentParameter = m_parameterCollection.Item(intCurrent)
        If _currentParameter.Equals(parameter) Then
          returnVal = intCurrent
          Exit For
        End If
      Next
      ' The return value is taken before Finally runs, so clearing the local there does not change
      ' what the caller receives.
      Return returnVal
    Catch exception As Exception
      Throw
    Finally
      _currentParameter = Nothing
    End Try
  End Function

  Public Function IndexOf(ByVal parameterName As String) As Integer Implements IDataParameterCollection.IndexOf
    Dim _currentParameter As DbParameter
    Dim returnVal As Integer = -1
    Try
      For intCurrent As Integer = 0 To m_parameterCollection.Count - 1
        _currentParameter = m_parameterCollection.Item(intCurrent)
        If _currentParameter.ParameterName.Equals(parameterName) Then
          returnVal = intCurrent
          Exit For
        End If
      Next
      Return returnVal
    Catch exception As Exception
      Throw
    Finally
      _currentParameter = Nothing
    End Try
  End Function

  Public Function Contains(ByVal parameterName As String) As Boolean Implements IDataParameterCollection.Contains
    ' True when the name's index is 0 or greater.
    Return (Me.IndexOf(parameterName) > -1)
  End Function

  Public Function Contains(ByVal parameter As DbParameter) As Boolean
    Return (Me.IndexOf(parameter) > -1)
  End Function

  ''' <summary>
  ''' Returns the new element's position, which is the Count before the call (2 when adding to a
  ''' two-element list); duplicates, including the same instance twice, are accepted.
  ''' </summary>
  Public Function Add(ByVal parameter As DbParameter) As Integer
    Try
      Return CType(m_parameterCollection, IList).Add(parameter)
    Catch exception As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Unlike Add(DbParameter), the name-based overloads return the created parameter rather than its
  ''' index, so the caller can go on setting its other properties.
  ''' </summary>
  Public Function Add(ByVal parameterName As String, ByVal value As Object) As DbParameter
    Dim newParameter As DbParameter
    Try
      ' --- add new parameter ---
      newParameter = New DbParameter(parameterName, value)
      CType(m_parameterCollection, IList).Add(newParameter)
      Return newParameter
    Catch exception As Exception
      Throw
    Finally
      newParameter = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Built through the matching DbParameter constructor, so settings not passed keep that
  ''' constructor's defaults: Input, size 0, DataRowVersion.Current.
  ''' </summary>
  Public Function Add(ByVal parameterName As String, ByVal type As DbType) As DbParameter
    Dim newParameter As DbParameter
    Try
      ' --- add new parameter ---
      newParameter = New DbParameter(parameterName, type)
      CType(m_parameterCollection, IList).Add(newParameter)
      Return newParameter
    Catch exception As Exception
      Throw
    Finally
      newParameter = Nothing
    End Try
  End Function

  Public Function Add(ByVal parameterName As String, ByVal type As DbType, ByVal size As Integer) As DbParameter
    Dim newParameter As DbParameter
    Try
      ' --- add new parameter ---
      newParameter = New DbParameter(parameterName, type, size)
      CType(m_parameterCollection, IList).Add(newParameter)
      Return newParameter
    Catch exception As Exception
      Throw
    Finally
      newParameter = Nothing
    End Try
  End Function

  ''' <summary>
  ''' sourceColumn names the DataTable column the parameter is linked to; all other settings keep
  ''' the constructor defaults.
  ''' </summary>
  Public Function Add(ByVal parameterName As String, ByVal type As DbType, ByVal size As Integer, ByVal sourceColumn As String) As DbParameter
    Dim newParameter As DbParameter
    Try
      ' --- add new parameter ---
      newParameter = New DbParameter(parameterName, type, size, sourceColumn)
      CType(m_parameterCollection, IList).Add(newParameter)
      Return newParameter
    Catch exception As Exception
      Throw
    Finally
      newParameter = Nothing
    End Try
  End Function

  ''' <summary>
  ''' An index equal to Count appends; anything beyond that makes ArrayList throw
  ''' ArgumentOutOfRangeException.
  ''' </summary>
  Public Sub Insert(ByVal index As Integer, ByVal parameter As DbParameter)
    Try
      CType(m_parameterCollection, IList).Insert(index, parameter)
    Catch exception As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Also resets _currentIndex so no stale position outlives the emptied list.
  ''' </summary>
  Public Sub Clear() Implements IList.Clear
    Try
      CType(m_parameterCollection, IList).Clear()
      _currentIndex = -1
    Catch exception As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' ArrayList.Remove compares with Equals, which here means reference identity; it removes only
  ''' the first occurrence and does nothing when the parameter is absent.
  ''' </summary>
  Public Sub Remove(ByVal parameter As DbParameter)
    Try
      CType(m_parameterCollection, IList).Remove(parameter)
    Catch exception As Exception
      Throw
    End Try
  End Sub

  Public Sub RemoveAt(ByVal index As Integer) Implements IList.RemoveAt
    Try
      m_parameterCollection.RemoveAt(index)
    Catch exception As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' A missing name makes IndexOf return -1, and RemoveAt(-1) throws ArgumentOutOfRangeException,
  ''' so unlike Remove this does not quietly do nothing.
  ''' </summary>
  Public Sub RemoveAt(ByVal parameterName As String) Implements IDataParameterCollection.RemoveAt
    Try
      m_parameterCollection.RemoveAt(Me.IndexOf(parameterName))
    Catch exception As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Copies elements in list order into the target array from position index onward; the array must
  ''' have room for Count elements from there.
  ''' </summary>
  Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements ICollection.CopyTo
    Try
      CType(m_parameterCollection, ICollection).CopyTo(array, index)
    Catch exception As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Enumerates the backing list directly; adding or removing parameters during enumeration makes
  ''' the enumerator throw InvalidOperationException on its next step.
  ''' </summary>
  Public Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
    Return m_parameterCollection.GetEnumerator()
  End Function

  ''' <summary>指定したオブジェクトを配列に追加します。</summary>
  Private Function IList_Add(ByVal value As Object) As Integer Implements IList.Add
    ' Accepts any Object, not only DbParameter; the typed indexer and the name lookups later
    ' convert each element and throw on anything else.
    Try
      IList_Add = CType(m_parameterCollection, IList).Add(value)
    Catch exception As Exception
      Throw
    End Try
  End Function

  ''' <summary>配列を検索します。</summary>
  Private Function IList_IndexOf(ByVal value As Object) As Integer Implements IList.IndexOf
    ' Compares with Is, which is reference identity, and never casts, so it works even when
    ' elements are not DbParameter; the result stays -1 when nothing matches.
    IList_IndexOf = -1

    Try
      For intCurrent As Integer = 0 To m_parameterCollection.Count - 1
        If m_parameterCollection.Item(intCurrent) Is value Then
          IList_IndexOf = intCurrent
          Exit For
        End If
      Next
    Catch exception As Exception
      Throw
    End Try
  End Function

  Private Function IList_Contains(ByVal value As Object) As Boolean Implements IList.Contains
    ' Membership by reference identity, in line with IList_IndexOf.
    IList_Contains = (IList_IndexOf(value) > -1)
  End Function

  Private Sub IList_Insert(ByVal index As Integer, ByVal value As Object) Implements IList.Insert
    Try
      ' Inserts without a type check, like IList_Add; an index equal to Count appends.
      CType(m_parameterCollection, IList).Insert(index, value)
    Catch exception As Exception
      Throw
    End Try
  End Sub

  Private Sub IList_Remove(ByVal value As Object) Implements IList.Remove
    Try
      ' Same behaviour as the public Remove, but for any Object: first occurrence only, and no
      ' error when absent.
      CType(m_parameterCollection, IList).Remove(value)
    Catch exception As Exception
      Throw
    End Try
  End Sub

  ' Disposeメソッド定義
  Private Sub Dispose()
    ' Drops the list reference and forces a full garbage collection; the empty Catch swallows any
    ' exception from either step.
    Try
      m_parameterCollection = Nothing
      GC.Collect()
    Catch exception As Exception
    End Try
  End Sub
End Class
