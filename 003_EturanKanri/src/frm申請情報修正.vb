' Edits the stored dates and a re-send count of one record in the 定額給付情報 table, identified by
' 種別コードI, 国籍区分I and 世帯コードL, which the caller fills in along with the current values before showing
' the form. Form_Load pairs each TextBoxDate or NumericUpDown in pnlEditDate with a hidden label
' kept in its Tag, then builds one EditDataInfo per DataIndex slot. Form_Shown pushes the public
' values into those items, and each item decides from its value and EditState whether it is
' editable or shown read-only. Edits move mFormState from SHOWN to EDITED, which enables
' btnUpdate. btnUpdate_Click validates the items, then updateDB writes every editable item in one
' UPDATE plus a history row inside a transaction, with MinValue standing for "no value"
' throughout.
Option Explicit On

Imports System
Imports ADODB
Imports Microsoft.VisualBasic

''' <summary>
''' The public fields must be set between construction and Show: the constructor resets them to
''' MinValue, and Form_Load already reads 進捗状況I.
''' </summary>
Public Class frm申請情報修正

#Region "列挙特（内部用）"

    ''' <summary>編集フォームの状態を表します。</summary>
    Private Enum EditFormState
        ''' <summary>初期化中の状態を表します。</summary>
        INITIALISE = 0
        ''' <summary>表示後の状態を表します。</summary>
        SHOWN = 1
        ''' <summary>編集後の状態を表します。</summary>
        EDITED = 2
        ''' <summary>更新後の状態を表します。</summary>
        UPDATED = 3
    End Enum

    ''' <summary>編集可能項目である状態を表します。</summary>
    Private Enum EditState
        ''' <summary>編集不可に関する制約がない状態を表します。</summary>
        UPDATE = 0
        ''' <summary>一度設定したら削除できないことに関する制約がある状態を表します。</summary>
        UPDATE_DELETE = 1
        ''' <summary>編集するための制約がない状態を表します。</summary>
        ALL = 2
    End Enum

    ''' <summary>編集日付情報のフィールドとコントロールの添えき番号を表します。</summary>
    Private Enum DataIndex
        ''' <summary>発送日のフィールドとコントロールの添えき番号を表します</summary>
        発送日
        ''' <summary>返戻日のフィールドとコントロールの添えき番号を表します</summary>
        返戻日
        ''' <summary>再発送日のフィールドとコントロールの添えき番号を表します</summary>
        再発送日
        ''' <summary>再送付番号のフィールドとコントロールの添えき番号を表します</summary>
        再送付番号
        ''' <summary>勧奨通知送付日のフィールドとコントロールの添えき番号を表します</summary>
        勧奨通知送付日
        ''' <summary>不備通知送付日のフィールドとコントロールの添えき番号を表します</summary>
        不備通知送付日
        ''' <summary>申請書転送日のフィールドとコントロールの添えき番号を表します</summary>
        申請書転送日
        ''' <summary>勧奨通知転送日のフィールドとコントロールの添えき番号を表します</summary>
        勧奨通知転送日
        ''' <summary>受付日のフィールドとコントロールの添えき番号を表します</summary>
        受付日
        ''' <summary>審査日のフィールドとコントロールの添えき番号を表します</summary>
        審査日
        ''' <summary>口座情報入力日のフィールドとコントロールの添えき番号を表します</summary>
        口座情報入力日
        ''' <summary>支給通知書類発送日のフィールドとコントロールの添えき番号を表します</summary>
        支給通知書類発送日
        ''' <summary>振込予定日のフィールドとコントロールの添えき番号を表します</summary>
        振込予定日
        ''' <summary>振込日のフィールドとコントロールの添えき番号を表します</summary>
        振込日
        ''' <summary>組戻し通知発送日のフィールドとコントロールの添えき番号を表します</summary>
        組戻し通知発送日
        ''' <summary>辞退日のフィールドとコントロールの添えき番号を表します</summary>
        辞退日
        ''' <summary>返金日のフィールドとコントロールの添えき番号を表します</summary>
        返金日
        ''' <summary>返金依頼書発送日のフィールドとコントロールの添えき番号を表します</summary>
        返金依頼書発送日
        ''' <summary>返金受領書発送日のフィールドとコントロールの添えき番号を表します</summary>
        返金受領書発送日
        ''' <summary>返金対象登録日のフィールドとコントロールの添えき番号を表します</summary>
        返金対象登録日
        ''' <summary>返金口座登録日のフィールドとコントロールの添えき番号を表します</summary>
        返金口座登録日
        ''' <summary>返金データ作成日のフィールドとコントロールの添えき番号を表します</summary>
        返金データ作成日
    End Enum

#End Region

#Region "クラス（内部用）"

    ''' <summary>編集項目の情報を管理するクラスです。</summary>
    Private Class EditDataInfo

#Region "フィールド"

        ''' <summary>項目の中心となるコントロールを管理するフィールドを表します。</summary>
        Protected mObjMainControl As Control
        ''' <summary>DBの項目に対応するフィールド名を管理するフィールドを表します。</summary>
        Private mFieldName As String
        ''' <summary>項目名を管理するフィールドを表します。</summary>
        Private mItemName As String
        ''' <summary>編集可能な状態を管理するフィールドを表します。</summary>
        Private mEditState As EditState
        ''' <summary>読み込み専用となっているかを管理するフィールドを表します。</summary>
        Private mIsReadOnly As Boolean

#End Region

#Region "コンストラクタ"

        ''' <summary>インスタンスの生成をします。</summary>
        ''' <param name="strFieldName">対象項目に対応する表示項目名を指定します。</param>
        Public Sub New(ByVal strFieldName As String, ByVal strItemName As String, ByVal intEditState As EditState)

            ' mObjMainControl is left Nothing here and is set by each subclass constructor, and
            ' mIsReadOnly starts False until a subclass's setValueControl decides it.
            mFieldName = strFieldName
            mItemName = strItemName
            mEditState = intEditState

        End Sub

#End Region

#Region "プロパティ"

        ''' <summary>DBの項目に対応するフィールド名を取得します。</summary>
        ''' <value>設定されているフィールド名を返します。</value>
        ''' <return>設定されているフィールド名を返します。</return>
        ''' <remarks>SQL用にサニタイズを行わずに値を返します。</remarks>
        Public ReadOnly Property FieldName() As String
            Get
                Return mFieldName
            End Get
        End Property

        ''' <summary>項目名を取得します。</summary>
        ''' <value>設定されている項目名を返します。</value>
        ''' <return>設定されている項目名を返します。</return>
        Public ReadOnly Property ItemName() As String
            Get
                Return mItemName
            End Get
        End Property

#End Region

#Region "メソッド"

        ''' <summary>入力項目をフォーカス選択します。</summary>
        Public Sub InputControlSelect()

            ' A read-only item has its input controls hidden by setValueControl, so focusing it
            ' would have no visible effect.
            If mIsReadOnly Then Exit Sub

            If mObjMainControl IsNot Nothing Then
                mObjMainControl.Select()
            End If

        End Sub

#End Region

#Region "Method & Property SimpleObject"

        ''' <summary>入力されている情報をDB操作用の値に適したオブジェクトに変換した値を取得します。</summary>
        ''' <return>処理結果に応じた適したオブジェクトを返します。<br/>
        ''' 変換できない時は変換前の値を返います。</return>
        Public Overridable ReadOnly Property InputValue() As Object
            Get
                ' Subclasses replace this with their own "nothing entered" marker, Date.MinValue
                ' or Integer.MinValue, rather than Nothing.
                Return Nothing
            End Get
        End Property

        ''' <summary>新しいデータを登録することができるかを取得します。</summary>
        ''' <return>true:登録可能<br/>
        ''' false:登録不可</return>
        Public ReadOnly Property IsCanAddNew() As Boolean
            Get
                ' Only ALL lets an item with no stored value stay editable; setValueControl locks
                ' an empty item whose state is UPDATE or UPDATE_DELETE.
                Return mEditState = EditState.ALL
            End Get
        End Property

        ''' <summary>登録している情報を削除することができるかを取得します。</summary>
        ''' <return>true:削除可能<br/>
        ''' false:削除不可</return>
        Public ReadOnly Property IsCanDelete() As Boolean
            Get
                ' UPDATE (the default state) is the only state that forbids clearing, so
                ' btnUpdate_Click's first loop demands input for such items.
                Return If(mEditState = EditState.ALL OrElse mEditState = EditState.UPDATE_DELETE, True, False)
            End Get
        End Property

        ''' <summary>現在の入力項目が読み込み専用となっているかを取得します。</summary>
        ''' <return>true:読み込み専用<br/>
        ''' false:編集可能</return>
        Public Property IsReadOnly() As Boolean
            Get
                Return mIsReadOnly
            End Get
            Set(ByVal bolValue As Boolean)
                mIsReadOnly = bolValue
            End Set
        End Property

        ''' <summary>項目に設定されていた値を削除する状態であるかを取得します。</summary>
        ''' <return>true:設定されていた値を削除する状態です。<br/>
        ''' false:その他の状態です。</return>
        Public Overridable ReadOnly Property IsToDelete() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>値の入力が行われているかを取得します。</summary>
        ''' <returns>true:入力されている<br/>
        ''' false:入力されていない</returns>
        Public Overridable ReadOnly Property IsValueInput() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>DBの項目に対応するSQL用のフィールド名を取得します。</summary>
        ''' <return>SQL用に変換したフィールド名を返します。</return>
        Public ReadOnly Property SqlFieldName() As String
            Get
                ' The raw name is passed to gobjDBRelate.GetSqlFieldName; updateDB places the
                ' result on the left side of each SET assignment.
                Return gobjDBRelate.GetSqlFieldName(mFieldName)
            End Get
        End Property

        ''' <summary>入力されている情報をSQL用に変換したものを取得します。</summary>
        ''' <return>変換できた時はSQL用に変換した文字列を返します。<br/>
        ''' 変換できない時は長さ0の文字列を返します。</return>
        Public Overridable ReadOnly Property SqlInputValue() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>保存されている情報をSQL用に変換したものを取得します。</summary>
        ''' <return>変換できた時はSQL用に変換した文字列を返します。<br/>
        ''' 変換できない時は長さ0の文字列を返します。</return>
        Public Overridable ReadOnly Property SqlValue() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>保存されている値を取得します。</summary>
        ''' <return>保存されている値をそのまま返します。</return>
        Public Overridable Property Value() As Object
            Get
                Return Nothing
            End Get
            Set(ByVal objValue As Object)
            End Set
        End Property

        ''' <summary>項目に設定されているTabIndexを設定します。</summary>
        ''' <param name="intTabIndex">設定する値を指定します。</param>
        ''' <return>設定されているコントロール数を返します。</return>
        Public Overridable Function SetTabIndex(ByVal intTabIndex As Integer) As Integer
            ' The base returns 0, so in Form_Load's chaining a subclass that did not override this
            ' would reset the running tab index to 0.
            SetTabIndex = 0
        End Function

#End Region

    End Class

    ''' <summary>編集項目の日付項目を管理するクラスです。</summary>
    Private Class EditDataInfoDate
        Inherits EditDataInfo

#Region "フィールド"

        ''' <summary>
        ''' Holds the value as last loaded or saved; Date.MinValue means the column has no value.
        ''' </summary>
        Private mValue As Date
        ''' <summary>
        ''' The hour, minute and second spinners are optional, while the day box is required,
        ''' because every member below dereferences it.
        ''' </summary>
        Private mObjInputDay As TextBoxDate
        Private mObjInputHour As NumericUpDown
        Private mObjInputMinute As NumericUpDown
        Private mObjInputSecond As NumericUpDown
        Private mObjReadOnlyDay As Label
        Private mObjReadOnlyHour As Label
        Private mObjReadOnlyMinute As Label
        Private mObjReadOnlySecond As Label
        ''' <summary>
        ''' Found by name beside the day box in setCalendarButton, and left Nothing when no matching
        ''' ButtonCalendar exists.
        ''' </summary>
        Private mObjInputDayButton As ButtonCalendar
        ''' <summary>
        ''' True only when all three time spinners are given; a partial set is treated as date only.
        ''' </summary>
        Private mHasTime As Boolean

#End Region

#Region "コンストラクタ"

        ''' <summary>インスタンスの生成をします。</summary>
        ''' <param name="strFieldName">対象項目に対応する表示項目名を指定します。</param>
        ''' <param name="objInputDay">入力を行うTextBoxDateのインスタンスを指定します。</param>
        Public Sub New(ByVal strFieldName As String, ByVal strItemName As String, _
                       ByVal objInputDay As TextBoxDate)

            ' Date-only item with the default EditState.UPDATE, reached through the six-argument
            ' overload.
            Me.New(strFieldName, strItemName, objInputDay, Nothing, Nothing, Nothing)

        End Sub

        ''' <summary>インスタンスの生成をします。</summary>
        ''' <param name="strFieldName">対象項目に対応する表示項目名を指定します。</param>
        ''' <param name="objInputDay">入力を行うTextBoxDateを指定します。</param>
        ''' <param name="intEditState">編集可能な状態を指定します。</param>
        Public Sub New(ByVal strFieldName As String, ByVal strItemName As String, _
               ByVal objInputDay As TextBoxDate, _
               ByVal intEditState As EditState)

            ' Date-only item whose clearing and adding rules come from intEditState.
            Me.New(strFieldName, strItemName, objInputDay, Nothing, Nothing, Nothing, intEditState)

        End Sub

        ''' <summary>インスタンスの生成をします。</summary>
        ''' <param name="strFieldName">対象項目に対応する表示項目名を指定します。</param>
        ''' <param name="objInputDay">入力を行うTextBoxDateのインスタンスを指定します。</param>
        ''' <param name="objInputHour">入力された時を取得するためのNumericUpDownインスタンスを指定します。</param>
        ''' <param name="objInputMinute">入力された分を取得するためのNumericUpDownインスタンスを指定します。</param>
        ''' <param name="objInputSecond">入力された秒を取得するためのNumericUpDownインスタンスを指定します。</param>
        Public Sub New(ByVal strFieldName As String, ByVal strItemName As String, _
                       ByVal objInputDay As TextBoxDate, _
                       ByVal objInputHour As NumericUpDown, _
                       ByVal objInputMinute As NumericUpDown, _
                       ByVal objInputSecond As NumericUpDown)

            ' Supplies EditState.UPDATE as the default, so the item can neither be cleared nor
            ' added when empty.
            Me.New(strFieldName, strItemName, objInputDay, objInputHour, objInputMinute, objInputSecond, EditState.UPDATE)

        End Sub

        ''' <summary>インスタンスの生成をします。</summary>
        ''' <param name="strFieldName">対象項目に対応する表示項目名を指定します。</param>
        ''' <param name="objInputDay">入力を行うTextBoxDateのインスタンスを指定します。</param>
        ''' <param name="objInputHour">入力された時を取得するためのNumericUpDownインスタンスを指定します。</param>
        ''' <param name="objInputMinute">入力された分を取得するためのNumericUpDownインスタンスを指定します。</param>
        ''' <param name="objInputSecond">入力された秒を取得するためのNumericUpDownインスタンスを指定します。</param>
        ''' <param name="intEditState">編集可能な状態を指定します。</param>
        Public Sub New(ByVal strFieldName As String, ByVal strItemName As String, _
                       ByVal objInputDay As TextBoxDate, _
                       ByVal objInputHour As NumericUpDown, _
                       ByVal objInputMinute As NumericUpDown, _
                       ByVal objInputSecond As NumericUpDown, _
                       ByVal intEditState As EditState)

            MyBase.New(strFieldName, strItemName, intEditState)

            mObjInputDay = objInputDay
            mObjInputHour = objInputHour
            mObjInputMinute = objInputMinute
            mObjInputSecond = objInputSecond

            ' Lets InputControlSelect focus the day box when validation fails.
            mObjMainControl = objInputDay

            mHasTime = (objInputHour IsNot Nothing) And (objInputMinute IsNot Nothing) And (objInputSecond IsNot Nothing)

            mObjReadOnlyDay = Nothing
            mObjReadOnlyHour = Nothing
            mObjReadOnlyMinute = Nothing
            mObjReadOnlySecond = Nothing

            ' The Tag label is attached by Form_Load, so these items must be built after that loop
            ' or no read-only label is found.
            If mObjInputDay.Tag IsNot Nothing AndAlso TypeOf (mObjInputDay.Tag) Is Label Then
                mObjReadOnlyDay = mObjInputDay.Tag
            End If

            ' The time labels are looked up only when all three spinners exist, because mHasTime
            ' guards every later use of the spinners.
            If mHasTime Then

                If mObjInputHour.Tag IsNot Nothing AndAlso TypeOf (mObjInputHour.Tag) Is Label Then
                    mObjReadOnlyHour = mObjInputHour.Tag
                End If

                If mObjInputMinute.Tag IsNot Nothing AndAlso TypeOf (mObjInputMinute.Tag) Is Label Then
                    mObjReadOnlyMinute = mObjInputMinute.Tag
                End If

                If mObjInputSecond.Tag IsNot Nothing AndAlso TypeOf (mObjInputSecond.Tag) Is Label Then
                    mObjReadOnlySecond = mObjInputSecond.Tag
                End If

            End If

            ' Must run before the Value assignment below, because setValueControl toggles the
            ' button's visibility.
            Call setCalendarButton(mObjInputDay)

            ' Starts empty, which clears the controls and locks the item unless IsCanAddNew;
            ' Form_Shown later assigns the real value.
            Me.Value = Date.MinValue

        End Sub

#End Region

#Region "プロパティ"

        ''' <summary>入力項目に対応するカレンダーボタンを取得します。</summary>
        ''' <value>入力項目に対応したカレンダーボタンのインスタンスを返します。</value>
        ''' <return>入力項目に対応したカレンダーボタンのインスタンスを返します。</return>
        Public ReadOnly Property InputDayButton() As ButtonCalendar
            Get
                Return mObjInputDayButton
            End Get
        End Property

#End Region

#Region "メソッド"

#Region "Method Property SimpleObject"

        ''' <summary>入力されている日時をDB操作用のDateに適したオブジェクトに変換した値を取得します。</summary>
        ''' <return>変換できた時は変換した時刻を返します。<br/>
        ''' 変換できない時はDate.MinValueを返します。</return>
        Public Overrides ReadOnly Property InputValue() As Object
            Get

                ' Blank or read-only input yields Date.MinValue; otherwise the text is parsed by
                ' C日付.TryParse.
                If Not IsReadOnly AndAlso IsValueInput Then

                    Dim strValue As String
                    Dim datValue As Date

                    strValue = mObjInputDay.Text.Trim
                    datValue = Date.MinValue

                    If C日付.TryParse(strValue, datValue) Then

                        ' The parsed time of day is dropped so that the spinners alone set hours,
                        ' minutes and seconds.
                        datValue = datValue.Date
                        If mHasTime Then

                            datValue = datValue.AddHours(mObjInputHour.Value)
                            datValue = datValue.AddMinutes(mObjInputMinute.Value)
                            datValue = datValue.AddSeconds(mObjInputSecond.Value)
                            ' The spinners have no millisecond part, so the stored milliseconds
                            ' are carried over. For example, a stored 10:15:30.250 with unchanged
                            ' spinners comes back as 10:15:30.250, and a re-saved value is not
                            ' altered by a fraction of a second.
                            datValue = datValue.AddMilliseconds(mValue.Millisecond)

                        End If

                        Return datValue

                    End If

                End If

                ' Date.MinValue here is also what unparseable text produces, and btnUpdate_Click's
                ' second loop reports it as a bad date format.
                Return Date.MinValue

            End Get
        End Property

        ''' <summary>項目に設定されていた値を削除する状態であるかを取得します。</summary>
        ''' <return>true:設定されていた値を削除する状態です。<br/>
        ''' false:その他の状態です。</return>
        Public Overrides ReadOnly Property IsToDelete() As Boolean
            Get

                ' True only when a value was stored and the day box is now blank, meaning saving
                ' will write NULL over it.
                If mValue = Date.MinValue OrElse IsValueInput Then Return False
                Return True

            End Get
        End Property

        ''' <summary>値の入力が行われているかを取得します。</summary>
        ''' <returns>true:入力されている<br/>
        ''' false:入力されていない</returns>
        Public Overrides ReadOnly Property IsValueInput() As Boolean
            Get

                ' A read-only item is never counted as input, so the validation loops skip it;
                ' whitespace-only text counts as blank.
                If Me.IsReadOnly Then Return False

                Return Not (String.IsNullOrEmpty(mObjInputDay.Text.Trim))

            End Get
        End Property

        ''' <summary>入力されている情報をSQL用に変換したものを取得します。</summary>
        ''' <return>変換できた時はシングルクォートで囲み、端切れを変換した文字列を返します。<br/>
        ''' 変換できない時は"NULL"を返します。</return>
        Public Overrides ReadOnly Property SqlInputValue() As String
            Get
                ' A blank editable box gives Date.MinValue and therefore "NULL", which is how
                ' clearing a field reaches the database.
                Return Me.getSqlDateValue(CDate(InputValue))
            End Get
        End Property

        ''' <summary>保存されている情報をSQL用に変換したものを取得します。</summary>
        ''' <return>変換できた時はシングルクォートで囲み、端切れを変換した文字列を返します。<br/>
        ''' 変換できない時は"NULL"を返します。</return>
        Public Overrides ReadOnly Property SqlValue() As String
            Get
                Return Me.getSqlDateValue(mValue)
            End Get
        End Property

        ''' <summary>保存されている値を取得します。</summary>
        ''' <return>保存されている値をそのまま返します。</return>
        Public Overrides Property Value() As Object
            Get

                Return mValue

            End Get
            Set(ByVal objValue As Object)

                Dim datValue As Date

                ' CDate accepts both the Date fields from Form_Shown and the boxed InputValue that
                ' btnUpdate_Click assigns after saving.
                datValue = CDate(objValue)

                ' Without time controls the time part is dropped so that the stored value matches
                ' what the day box can show; MinValue is kept unchanged as the empty marker.
                If datValue <> Date.MinValue And Not mHasTime Then
                    mValue = datValue.Date
                Else
                    mValue = datValue
                End If

                ' Each assignment redraws the controls and recomputes IsReadOnly, so saving a
                ' blank value can lock the item afterwards.
                Call setValueControl(mValue)

            End Set
        End Property

        ''' <summary>項目に設定されているTabIndexを設定します。</summary>
        ''' <param name="intTabIndex">設定する値を指定します。</param>
        ''' <return>設定されているコントロール数を返します。</return>
        Public Overrides Function SetTabIndex(ByVal intTabIndex As Integer) As Integer

            Dim intIndex As Integer

            ' Tab order within the item is day box, calendar button, hour, minute, second. For
            ' example, starting at 4 with a button and no spinners gives the day box 4 and the
            ' button 5, and returns 6.
            intIndex = intTabIndex
            mObjInputDay.TabIndex = intIndex
            intIndex += 1

            If mObjInputDayButton IsNot Nothing Then
                mObjInputDayButton.TabIndex = intIndex
                intIndex += 1
            End If

            If mObjInputHour IsNot Nothing Then
                mObjInputHour.TabIndex = intIndex
                intIndex += 1
            End If

            If mObjInputMinute IsNot Nothing Then
                mObjInputMinute.TabIndex = intIndex
                intIndex += 1
            End If

            If mObjInputSecond IsNot Nothing Then
                mObjInputSecond.TabIndex = intIndex
                intIndex += 1
            End If

            ' Returns the next free index, not a count, so that Form_Load can chain the items.
            Return intIndex

        End Function

        ''' <summary>指定された日時をSQL用に変換します。</summary>
        ''' <param name="datValue">変換を行う日時を指定します。</param>
        ''' <return>変換できた時はシングルクォートで囲み、端切れを変換した文字列を返します。<br/>
        ''' 変換できない時は"NULL"を返します。</return>
        ''' <remarks>時刻の入力がある時と、ない時で変換後の内容が異なります。</remarks>
        Private Function getSqlDateValue(ByRef datValue As Date) As String

            ' Date.MinValue becomes NULL; otherwise the formatter depends on whether the item
            ' carries a time.
            If datValue = Date.MinValue Then Return "NULL"

            If mHasTime Then
                Return gobjDBRelate.GetSqlDateTimeValue(datValue)
            Else
                Return gobjDBRelate.GetSqlDateValue(datValue)
            End If

        End Function

        ''' <summary>指定されたコントロールに対応したカレンダーボタンを設定します。</summary>
        ''' <param name="objInput">確認を行う入力コントロールを指定します。</param>
        ''' <remarks>カレンダーボタンに対象のコントロール設定も行います。</remarks>
        Private Sub setCalendarButton(ByRef objInput As TextBoxDate)

            Dim objParent As Control
            Dim objChildren() As Control

            ' Reset first, so a missing parent or button leaves the item with no button.
            mObjInputDayButton = Nothing

            objParent = objInput.Parent

            If objParent Is Nothing Then Return

            ' The button name is "btn" plus the input name with its first three characters
            ' removed, searched among siblings only, so txtDatePost pairs with btnDatePost; the
            ' input name must be at least three characters long.
            objChildren = objParent.Controls.Find("btn" & objInput.Name.Substring(3), False)

            If objChildren.Length > 0 AndAlso TypeOf (objChildren(0)) Is ButtonCalendar Then

                mObjInputDayButton = objChildren(0)

                ' Links the button to the day box so that the calendar writes into it.
                mObjInputDayButton.SetLink(objInput)

            End If

        End Sub

        ''' <summary>指定した日時をコントロールに設定します。</summary>
        ''' <param name="datValue">設定する日時を指定します。</param>
        ''' <remarks>編集可能な状態もあわせて設定します。</remarks>
        Private Sub setValueControl(ByRef datValue As Date)

            ' Everything is blanked or set to the spinner minimum first, so nothing from a
            ' previous value survives when the new value is empty.
            mObjInputDay.Text = String.Empty
            If mHasTime Then
                mObjInputHour.Value = mObjInputHour.Minimum
                mObjInputMinute.Value = mObjInputMinute.Minimum
                mObjInputSecond.Value = mObjInputSecond.Minimum
            End If

            If mObjReadOnlyDay IsNot Nothing Then mObjReadOnlyDay.Text = String.Empty
            If mObjReadOnlyHour IsNot Nothing Then mObjReadOnlyHour.Text = String.Empty
            If mObjReadOnlyMinute IsNot Nothing Then mObjReadOnlyMinute.Text = String.Empty
            If mObjReadOnlySecond IsNot Nothing Then mObjReadOnlySecond.Text = String.Empty

            ' The text assignments below fire TextChanged, and EditControl_Changed ignores them
            ' only while mFormState is not SHOWN.
            If datValue <> Date.MinValue Then

                ' The day is shown in Japanese era form through C日付.和暦変換, and TryParse must read
                ' that same text back in InputValue.
                mObjInputDay.Text = C日付.和暦変換(datValue, "gy年M月d日")

                If mHasTime Then

                    mObjInputHour.Value = datValue.Hour
                    mObjInputMinute.Value = datValue.Minute
                    mObjInputSecond.Value = datValue.Second

                End If

            End If

            ' An item becomes read-only only when it has no stored value and its state is not ALL,
            ' so an item holding a value is always editable.
            Me.IsReadOnly = If(datValue <> Date.MinValue OrElse IsCanAddNew, False, True)

            Dim bolFlag As Boolean

            ' Editable items show their input controls and hide the labels; read-only items do the
            ' reverse.
            bolFlag = Not Me.IsReadOnly
            mObjInputDay.Visible = bolFlag
            mObjInputDayButton.Visible = bolFlag

            If mHasTime Then

                mObjInputHour.Visible = bolFlag
                mObjInputMinute.Visible = bolFlag
                mObjInputSecond.Visible = bolFlag

            End If

            ' The read-only labels were blanked above and are shown only when the value is empty,
            ' so they always appear blank.
            bolFlag = Me.IsReadOnly

            If mObjReadOnlyDay IsNot Nothing Then mObjReadOnlyDay.Visible = bolFlag

            If mHasTime Then

                If mObjReadOnlyHour IsNot Nothing Then mObjReadOnlyHour.Visible = bolFlag
                If mObjReadOnlyMinute IsNot Nothing Then mObjReadOnlyMinute.Visible = bolFlag
                If mObjReadOnlySecond IsNot Nothing Then mObjReadOnlySecond.Visible = bolFlag

            End If

        End Sub

#End Region

#End Region

    End Class

    ''' <summary>編集項目の数値項目を管理するクラスです</summary>
    Private Class EditDataInfoInteger
        Inherits EditDataInfo

#Region "フィールド"

        ''' <summary>
        ''' Holds the loaded or saved count; Integer.MinValue means the column has no value.
        ''' </summary>
        Private mValue As Integer
        Private mObjInputNumber As NumericUpDown
        Private mObjReadOnlyNumber As Label
        ''' <summary>
        ''' When True, getSqlValue quotes the number for a character column.
        ''' </summary>
        Private mIsDbDataChar As Boolean

#End Region

#Region "コンストラクタ"

        ''' <summary>インスタンスの生成をします。</summary>
        ''' <param name="strFieldName">対象項目に対応する表示項目名を指定します。</param>
        ''' <param name="objInputNumber">入力を行うNumericUpDownのインスタンスを指定します。</param>
        Public Sub New(ByVal strFieldName As String, ByVal strItemName As String, _
                       ByVal objInputNumber As NumericUpDown)

            Me.New(strFieldName, strItemName, objInputNumber, False)

        End Sub

        ''' <summary>インスタンスの生成をします。</summary>
        ''' <param name="strFieldName">対象項目に対応する表示項目名を指定します。</param>
        ''' <param name="objInputNumber">入力を行うNumericUpDownのインスタンスを指定します。</param>
        ''' <param name="bolIsDbDataChar">DB項目がchar型の時にtrueを設定します。</param>
        Public Sub New(ByVal strFieldName As String, ByVal strItemName As String, _
                       ByVal objInputNumber As NumericUpDown, _
                       ByVal bolIsDbDataChar As Boolean)

            ' Supplies EditState.UPDATE as the default, so an empty count cannot be added and a
            ' stored count cannot be cleared.
            Me.New(strFieldName, strItemName, objInputNumber, bolIsDbDataChar, EditState.UPDATE)

        End Sub

        ''' <summary>インスタンスの生成をします。</summary>
        ''' <param name="strFieldName">対象項目に対応する表示項目名を指定します。</param>
        ''' <param name="objInputNumber">入力を行うNumericUpDownのインスタンスを指定します。</param>
        ''' <param name="bolIsDbDataChar">DB項目がchar型の時にtrueを設定します。</param>
        ''' <param name="intEditState">編集可能な状態を指定します。</param>
        Public Sub New(ByVal strFieldName As String, ByVal strItemName As String, _
                       ByVal objInputNumber As NumericUpDown, _
                       ByVal bolIsDbDataChar As Boolean, _
                       ByVal intEditState As EditState)

            MyBase.New(strFieldName, strItemName, intEditState)

            mIsDbDataChar = bolIsDbDataChar

            mObjInputNumber = objInputNumber

            mObjMainControl = objInputNumber

            mObjReadOnlyNumber = Nothing

            ' Takes the label that Form_Load placed in Tag, as EditDataInfoDate does.
            If mObjInputNumber.Tag IsNot Nothing AndAlso TypeOf (mObjInputNumber.Tag) Is Label Then
                mObjReadOnlyNumber = mObjInputNumber.Tag
            End If

            ' Starts at the spinner minimum rather than Integer.MinValue, so the item starts
            ' editable until Form_Shown assigns the real value.
            Me.Value = mObjInputNumber.Minimum

        End Sub

#End Region

#Region "メソッド"

#Region "Method Property SimpleObject"

        ''' <summary>入力されている数値をInteger値に変換した値を取得します。</summary>
        ''' <return>変換できた時は変換した時刻を返します。<br/>
        ''' 変換できない時はInteger.MinValueを返します。</return>
        Public Overrides ReadOnly Property InputValue() As Object
            Get

                ' IsValueInput is always True for an editable spinner, so Integer.MinValue comes
                ' back only when the item is read-only; CInt converts the spinner's Decimal value.
                If Not IsReadOnly AndAlso IsValueInput Then
                    Return CInt(mObjInputNumber.Value)
                End If

                Return Integer.MinValue

            End Get
        End Property

        ''' <summary>項目に設定されていた値を削除する状態であるかを取得します。</summary>
        ''' <return>true:設定されていた値を削除する状態です。<br/>
        ''' false:その他の状態です。</return>
        Public Overrides ReadOnly Property IsToDelete() As Boolean
            Get

                ' Because setValueControl makes a stored value editable and IsValueInput is then
                ' True, this yields False whenever IsReadOnly was last set by setValueControl, so
                ' a count never triggers the deletion prompt.
                If mValue = Integer.MinValue OrElse IsValueInput Then Return False
                Return True

            End Get
        End Property

        ''' <summary>値の入力が行われているかを取得します。</summary>
        ''' <returns>true:入力されている<br/>
        ''' false:入力されていない</returns>
        Public Overrides ReadOnly Property IsValueInput() As Boolean
            Get

                If Me.IsReadOnly Then Return False

                ' A spinner always holds some number, so an editable count never counts as blank.
                Return True

            End Get
        End Property

        ''' <summary>入力されている情報をSQL用に変換したものを取得します。</summary>
        ''' <return>変換できた時は数値を文字列に置き換えた値を返します。<br/>
        ''' 変換できない時は"NULL"を返します。</return>
        Public Overrides ReadOnly Property SqlInputValue() As String
            Get
                ' Reads the spinner directly instead of InputValue; the two agree for editable
                ' items, which are the only ones updateDB asks for.
                Return Me.getSqlValue(CInt(mObjInputNumber.Value))
            End Get
        End Property

        ''' <summary>保存されている情報をSQL用に変換したものを取得します。</summary>
        ''' <return>変換できた時は数値を文字列に置き換えた値を返します。<br/>
        ''' 変換できない時は"NULL"を返します。</return>
        Public Overrides ReadOnly Property SqlValue() As String
            Get
                Return Me.getSqlValue(mValue)
            End Get
        End Property

        ''' <summary>保存されている値を取得します。</summary>
        ''' <return>保存されている値をそのまま返します。</return>
        Public Overrides Property Value() As Object
            Get

                Return mValue

            End Get
            Set(ByVal objValue As Object)

                ' CInt accepts the Integer from Form_Shown and the boxed InputValue assigned after
                ' saving.
                mValue = CInt(objValue)
                Call setValueControl(mValue)

            End Set
        End Property

        ''' <summary>項目に設定されているTabIndexを設定します。</summary>
        ''' <param name="intTabIndex">設定する値を指定します。</param>
        ''' <return>設定されているコントロール数を返します。</return>
        Public Overrides Function SetTabIndex(ByVal intTabIndex As Integer) As Integer

            ' A count has a single control, so it takes one tab slot and returns the next.
            mObjInputNumber.TabIndex = intTabIndex
            Return intTabIndex + 1

        End Function

        ''' <summary>指定された値をSQL用に変換します。</summary>
        ''' <param name="intValue">変換を行う数値を指定します</param>
        ''' <return>変換できた時は数値を文字列に置き換えた値を返します。<br/>
        ''' 変換できない時は"NULL"を返します。</return>
        Private Function getSqlValue(ByRef intValue As Integer) As String

            ' Integer.MinValue becomes NULL. Otherwise a value of 3 becomes '3' when mIsDbDataChar
            ' is set, and 3 when it is not.
            If intValue = Integer.MinValue Then Return "NULL"

            If mIsDbDataChar Then
                Return "'" & intValue.ToString & "'"
            Else
                Return intValue.ToString
            End If

        End Function

        ''' <summary>指定した値をコントロールに設定します。</summary>
        ''' <param name="intValue">設定する日時を指定します。</param>
        ''' <remarks>編集可能な状態もあわせて設定します。</remarks>
        Private Sub setValueControl(ByRef intValue As Integer)

            ' Reset first, so an empty value leaves the spinner at its minimum.
            mObjInputNumber.Value = mObjInputNumber.Minimum
            If mObjReadOnlyNumber IsNot Nothing Then mObjReadOnlyNumber.Text = String.Empty

            ' The value must lie between the spinner's Minimum and Maximum, or NumericUpDown
            ' throws; Form_Load raises Maximum before this item is built.
            If intValue <> Integer.MinValue Then mObjInputNumber.Value = intValue

            ' Locked only when no value is stored and the state is not ALL, which is the same rule
            ' as the date items.
            Me.IsReadOnly = If(intValue = Integer.MinValue And Not IsCanAddNew, True, False)
            mObjInputNumber.Visible = Not Me.IsReadOnly
            If mObjReadOnlyNumber IsNot Nothing Then mObjReadOnlyNumber.Visible = Me.IsReadOnly

        End Sub

#End Region

#End Region

    End Class

#End Region

#Region "フィールド"

    ''' <summary>
    ''' The three key fields that updateDB puts in the WHERE clause; a key left at MinValue blocks
    ''' the update.
    ''' </summary>
    Public 種別コードI As Integer
    Public 国籍区分I As Integer
    Public 世帯コードL As Int64
    ''' <summary>
    ''' Read in Form_Load to choose the EditState of 支給通知書類発送日, so it must be set before the form
    ''' loads.
    ''' </summary>
    Public 進捗状況I As ProgressCode
    Public 発送日D As Date
    Public 返戻日D As Date
    Public 再発送日D As Date
    Public 受付日D As Date
    Public 審査日D As Date
    ''' <summary>
    ''' Supplies the time of day that updateDB joins to the new 審査日 for the 審査日時 column; clearValues
    ''' does not reset it, and its default equals Nothing, which updateDB treats as no value.
    ''' </summary>
    Public 審査日時D As Date
    Public 口座情報入力日D As Date
    Public 支給通知書類発送日D As Date
    Public 振込予定日D As Date
    Public 振込日D As Date
    Public 返金日D As Date
    Public 辞退日D As Date
    Public 勧奨通知送付日D As Date
    Public 不備通知送付日D As Date
    Public 申請書転送日D As Date
    Public 勧奨通知転送日D As Date
    Public 組戻し通知発送日D As Date
    Public 返金依頼書発送日D As Date
    Public 返金受領書発送日D As Date
    Public 再送付番号I As Integer
    Public 返金対象登録日D As Date
    Public 返金口座登録日D As Date
    Public 返金データ作成日D As Date

    ''' <summary>
    ''' Moves from INITIALISE to SHOWN at the end of Form_Shown, to EDITED on the first change, and
    ''' back to SHOWN after a successful save.
    ''' </summary>
    Private mFormState As EditFormState
    ''' <summary>
    ''' True when at least one item is editable; it gates enabling btnUpdate and makes updateDB
    ''' refuse to run when nothing is editable.
    ''' </summary>
    Private mHasEditTarget As Boolean
    ''' <summary>
    ''' Set only after a successful save and never reset, so it stays True even if later edits are
    ''' discarded on close.
    ''' </summary>
    Private mIsUpdated As Boolean

    ''' <summary>
    ''' Indexed by DataIndex; array order also fixes tab order, validation order and the order of
    ''' the SET clause.
    ''' </summary>
    Private mEditData() As EditDataInfo

#End Region

#Region "コンストラクタ"

    ''' <summary>インスタンスの生成をします。</summary>
    Public Sub New()

        InitializeComponent()

        ' Marks every public value as unset before the caller assigns anything, so a missing key
        ' is caught in updateDB.
        clearValues()

    End Sub

#End Region

#Region "プロパティ"

    ''' <summary>更新が行われたかを取得します。</summary>
    ''' <value>true:更新を行いました。<br/>
    ''' false:未更新です。</value>
    ''' <return>true:更新を行いました。<br/>
    ''' false:未更新です。</return>
    Public ReadOnly Property IsUpdated() As Boolean
        Get
            Return mIsUpdated
        End Get
    End Property

#End Region

#Region "メソッド（オーバーライド）"

    ''' <summary>システムのモードに応じた画像を設定します。</summary>
    Protected Overrides Sub SetModeImage()

        Dim intIndex As Integer
        Dim objData As EditDataInfoDate

        ' Walks mEditData, so this depends on Form_Load having built the array.
        For intIndex = 0 To mEditData.Length - 1
            If TypeOf mEditData(intIndex) Is EditDataInfoDate Then
                objData = mEditData(intIndex)
                If objData.InputDayButton IsNot Nothing Then
                    If gSystemMode = SystemMode.PROV Then
                        objData.InputDayButton.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
                    Else
                        objData.InputDayButton.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
                    End If
                End If
            End If
        Next

        ' Update and close share one background per mode, PROV or otherwise.
        If gSystemMode = SystemMode.PROV Then
            btnUpdate.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnClose.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            btnUpdate.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnClose.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If

    End Sub

#End Region

#Region "メソッド"

#Region "イベント"

    ''' <summary>閉じるボタンクリック時のイベントです。<br/>
    ''' このウィンドウを閉じます。</summary>
    ''' <param name="sender">イベントの発生源が渡されます。</param>
    ''' <param name="e">イベントに応じたeventargs又はそのサブクラスが渡されます。</param>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnClose.Click

        'この画面を閉じる
        Me.Close()

    End Sub

    ''' <summary>更新ボタンクリック時のイベントです。<br/>
    ''' データベースに変更を反映します。</summary>
    ''' <param name="sender">イベントの発生源が渡されます。</param>
    ''' <param name="e">イベントに応じたeventargs又はそのサブクラスが渡されます。</param>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnUpdate.Click

        Dim intIndex As Integer

        ' First pass finds an editable item that is blank but may not be cleared (state UPDATE),
        ' for example a stored date that the user erased. It reports the first one found and
        ' focuses it.
        For intIndex = 0 To mEditData.Length - 1

            If mEditData(intIndex).IsReadOnly Then Continue For
            If mEditData(intIndex).IsValueInput Then Continue For
            If mEditData(intIndex).IsCanDelete Then Continue For
            ShowErrorMessageInput(mEditData(intIndex).ItemName & "を入力してください。")
            mEditData(intIndex).InputControlSelect()
            Exit Sub

        Next intIndex

        ' Second pass rejects date text that C日付.TryParse cannot read; InputValue returns
        ' Date.MinValue for it, and count items are skipped.
        For intIndex = 0 To mEditData.Length - 1

            If mEditData(intIndex).IsReadOnly Then Continue For
            If Not mEditData(intIndex).IsValueInput Then Continue For
            If Not TypeOf mEditData(intIndex) Is EditDataInfoDate Then Continue For
            If CDate(mEditData(intIndex).InputValue) <> Date.MinValue Then Continue For
            ShowErrorMessageInput("日付として使用できない形式の" & mEditData(intIndex).ItemName & "が入力されています。")
            mEditData(intIndex).InputControlSelect()
            Exit Sub

        Next intIndex

        ' Third pass asks once, defaulting to No, when the first clearable item is about to lose a
        ' stored value. Yes skips all remaining checks and saves, while No focuses that item and
        ' cancels.
        For intIndex = 0 To mEditData.Length - 1

            If mEditData(intIndex).IsReadOnly Then Continue For
            If Not mEditData(intIndex).IsCanDelete Then Continue For
            If Not mEditData(intIndex).IsToDelete Then Continue For

            If MessageBox.Show(
                "設定されていた値が削除される項目があります。" & ControlChars.NewLine & _
                "更新を行いますか？", Me.Text, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                Exit For

            End If

            mEditData(intIndex).InputControlSelect()
            Exit Sub

        Next intIndex

        ' After a successful save, each editable item takes its entered value as its new stored
        ' value, which can lock an item that was cleared. The TextChanged events this raises are
        ' ignored because mFormState is still EDITED.
        If updateDB() Then

            For intIndex = 0 To mEditData.Length - 1
                If mEditData(intIndex).IsReadOnly Then Continue For
                mEditData(intIndex).Value = mEditData(intIndex).InputValue
            Next intIndex

            ' Returning to SHOWN lets the next change enable btnUpdate again and lets the form
            ' close without a prompt.
            mFormState = EditFormState.SHOWN
            mIsUpdated = True

            btnUpdate.Enabled = False

        End If

    End Sub

    ''' <summary>各種編集コントロールの状態が変化した時のイベントです。</summary>
    ''' <param name="sender">イベントの発生源が渡されます。</param>
    ''' <param name="e">イベントに応じたeventargs又はそのサブクラスが渡されます。</param>
    Private Sub EditControl_Changed(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs)

        ' Only a change made while the state is exactly SHOWN counts; programmatic fills during
        ' Load and Shown, and changes made while already EDITED, are ignored.
        If mFormState < EditFormState.SHOWN Then Exit Sub
        If mFormState <> EditFormState.SHOWN Then Exit Sub

        ' With no editable item, the button stays disabled even though the state becomes EDITED.
        If mHasEditTarget Then btnUpdate.Enabled = True

        mFormState = EditFormState.EDITED

    End Sub

    ''' <summary>フォームのイベントに受け渡されるパラメータです。<br/>
    ''' 編集後に保存されていない情報がある場合に編集を破棄しても登録せずに閉じるかを確認します。</summary>
    ''' <param name="sender">イベントの発生源が渡されます。</param>
    ''' <param name="e">イベントに応じたeventargs又はそのサブクラスが渡されます。</param>
    Private Sub Form_FormClosing(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing

        ' Only unsaved edits prompt; after a save the state is SHOWN and the form closes directly.
        If mFormState <> EditFormState.EDITED Then Exit Sub

        If MessageBox.Show(
            "編集後、保存されていない情報があります。" & ControlChars.NewLine & _
            "変更を破棄しますか？", Me.Text, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            Exit Sub

        End If

        ' Answering No keeps the form open with its edits.
        e.Cancel = True

    End Sub

    ''' <summary>フォームのイベントに受け渡されるパラメータです。<br/>
    ''' フォームの初期化を行います。</summary>
    ''' <param name="sender">イベントの発生源が渡されます。</param>
    ''' <param name="e">イベントに応じたeventargs又はそのサブクラスが渡されます。</param>
    Private Sub Form_Load(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) _
        Handles Me.Load

        Dim intIndex As Integer
        Dim objControl As Control
        Dim objLabel As Label
        Dim enumEditState As EditState

        mFormState = EditFormState.INITIALISE
        mHasEditTarget = False
        mIsUpdated = False

        ' Runs before the labels are added, so it affects only the designer controls.
        ClearControlOnContainer(pnlEditDate)

        ' The loop bound is evaluated once, so the labels appended during the loop fall beyond it
        ' and are never visited.
        For intIndex = 0 To pnlEditDate.Controls.Count - 1

            objControl = pnlEditDate.Controls(intIndex)

            If Not (TypeOf objControl Is TextBoxDate OrElse _
                TypeOf objControl Is NumericUpDown) Then Continue For


            objLabel = New Label

            ' The label is named by swapping the three-character prefix for "lbl", so txtDatePost
            ' gets lblDatePost.
            objLabel.Name = "lbl" & objControl.Name.Substring(3)

            CopyControlProperty(objControl, objLabel)
            pnlEditDate.Controls.Add(objLabel)

            objLabel.Visible = False
            ' The Tag link is how the EditDataInfo constructors below find the read-only label for
            ' each input.
            objControl.Tag = objLabel

            ' The TextBox check is what hooks the TextBoxDate controls to TextChanged.
            If TypeOf objControl Is TextBox Then
                AddHandler CType(objControl, TextBox).TextChanged, AddressOf EditControl_Changed
            ElseIf TypeOf objControl Is NumericUpDown Then
                AddHandler CType(objControl, NumericUpDown).ValueChanged, AddressOf EditControl_Changed
            End If

        Next intIndex

        ' Raised before the count item is built, so that large stored counts can be assigned to
        ' the spinner without going out of range.
        nupReprintCount.Maximum = Integer.MaxValue - 1

        ' One slot per DataIndex name, and every slot is filled below, so no item in mEditData is
        ' Nothing.
        ReDim mEditData(System.Enum.GetNames(GetType(DataIndex)).Length - 1)

        enumEditState = EditState.UPDATE
        ' Below ProgressCode.Provision, 支給通知書類発送日 may be cleared (UPDATE_DELETE); from that point
        ' on it falls back to UPDATE.
        If 進捗状況I < ProgressCode.Provision Then enumEditState = EditState.UPDATE_DELETE

        ' The first argument is the database field name, which can differ from the DataIndex name
        ' (for example 口座情報登録日 or 振込み日), and the second is the text of the header label used in
        ' messages.
        mEditData(DataIndex.発送日) = New EditDataInfoDate("発送日", lblH_DatePost.Text, txtDatePost)
        mEditData(DataIndex.返戻日) = New EditDataInfoDate("返戻日", lblH_DateReturn.Text, txtDateReturn)
        mEditData(DataIndex.再発送日) = New EditDataInfoDate("再発送日", lblH_DatePostAgain.Text, txtDatePostAgain)
        mEditData(DataIndex.受付日) = New EditDataInfoDate("受付日", lblH_DateAccept.Text, txtDateAccept)
        mEditData(DataIndex.審査日) = New EditDataInfoDate("審査日", lblH_DateExamine.Text, txtDateExamine)
        mEditData(DataIndex.口座情報入力日) = New EditDataInfoDate("口座情報登録日", lblH_DateRegBankInfo.Text, txtDateRegBankInfo)
        mEditData(DataIndex.支給通知書類発送日) = New EditDataInfoDate("支給通知書発送日", lblH_DatePostNotice.Text, txtDatePostNotice, enumEditState)
        mEditData(DataIndex.振込予定日) = New EditDataInfoDate("振込み予定日", lblH_DatePaySchedule.Text, txtDatePaySchedule)
        mEditData(DataIndex.振込日) = New EditDataInfoDate("振込み日", lblH_DatePay.Text, txtDatePay)
        mEditData(DataIndex.返金日) = New EditDataInfoDate("返金日", lblH_DateRepayment.Text, txtDateRepayment)
        mEditData(DataIndex.辞退日) = New EditDataInfoDate("辞退日", lblH_DateDecline.Text, txtDateDecline)
        ' ALL items stay editable even when empty, so their dates can be entered for the first
        ' time here.
        mEditData(DataIndex.勧奨通知送付日) = New EditDataInfoDate("勧奨通知送付日", lblH_DateUrgePost.Text, txtDateUrgePost, EditState.ALL)
        mEditData(DataIndex.不備通知送付日) = New EditDataInfoDate("不備通知送付日", lblH_DateImperfectionPost.Text, txtDateImperfectionPost)
        mEditData(DataIndex.申請書転送日) = New EditDataInfoDate("申請書転送日", lblH_DateApplicationSendOn.Text, txtDateApplicationSendOn, EditState.ALL)
        mEditData(DataIndex.勧奨通知転送日) = New EditDataInfoDate("勧奨通知転送日", lblH_DateUrgeSendOn.Text, txtDateUrgeSendOn, EditState.ALL)
        mEditData(DataIndex.組戻し通知発送日) = New EditDataInfoDate("組戻し通知発送日", lblH_DateAgainPost.Text, txtDateAgainPost)
        mEditData(DataIndex.返金依頼書発送日) = New EditDataInfoDate("返金依頼書発送日", lblH_DateRequestRepaymentPost.Text, txtDateRequestRepaymentPost)
        mEditData(DataIndex.返金受領書発送日) = New EditDataInfoDate("返金受領書発送日", lblH_DateReceiveRepaymentPost.Text, txtDateReceiveRepaymentPost)
        ' The count is stored in a character column, hence the True argument.
        mEditData(DataIndex.再送付番号) = New EditDataInfoInteger("再送付番号", lblH_ReprintCount.Text, nupReprintCount, True)
        mEditData(DataIndex.返金対象登録日) = New EditDataInfoDate("返金対象登録日", lblH_DateRepaymentTarget.Text, txtDateRepaymentTarget)
        mEditData(DataIndex.返金口座登録日) = New EditDataInfoDate("返金口座登録日", lblH_DateRegRepaymentBankInfo.Text, txtDateRegRepaymentBankInfo)
        mEditData(DataIndex.返金データ作成日) = New EditDataInfoDate("返金データ作成日", lblH_DateCreateRepaymentData.Text, txtDateCreateRepaymentData)

        Dim intTabIndex As Integer

        intTabIndex = 0

        ' Each item returns the next free tab index, giving consecutive tab order in DataIndex
        ' order starting from 0.
        For intIndex = 0 To mEditData.Length - 1

            intTabIndex = mEditData(intIndex).SetTabIndex(intTabIndex)

        Next intIndex

        btnUpdate.Enabled = False

    End Sub

    ''' <summary>フォームのイベントに受け渡されるパラメータです。<br/>
    ''' フォームの表示後に値を設定します。</summary>
    ''' <param name="sender">イベントの発生源が渡されます。</param>
    ''' <param name="e">イベントに応じたeventargs又はそのサブクラスが渡されます。</param>
    Private Sub Form_Shown(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) _
        Handles Me.Shown

        Dim intIndex As Integer

        ' Assigned while mFormState is still INITIALISE, so the resulting TextChanged and
        ' ValueChanged events do not count as edits; each assignment also fixes whether the item
        ' is read-only.
        mEditData(DataIndex.発送日).Value = 発送日D
        mEditData(DataIndex.返戻日).Value = 返戻日D
        mEditData(DataIndex.再発送日).Value = 再発送日D
        mEditData(DataIndex.受付日).Value = 受付日D
        mEditData(DataIndex.審査日).Value = 審査日D
        mEditData(DataIndex.口座情報入力日).Value = 口座情報入力日D
        mEditData(DataIndex.支給通知書類発送日).Value = 支給通知書類発送日D
        mEditData(DataIndex.振込予定日).Value = 振込予定日D
        mEditData(DataIndex.振込日).Value = 振込日D
        mEditData(DataIndex.返金日).Value = 返金日D
        mEditData(DataIndex.辞退日).Value = 辞退日D
        mEditData(DataIndex.勧奨通知送付日).Value = 勧奨通知送付日D
        mEditData(DataIndex.不備通知送付日).Value = 不備通知送付日D
        mEditData(DataIndex.申請書転送日).Value = 申請書転送日D
        mEditData(DataIndex.勧奨通知転送日).Value = 勧奨通知転送日D
        mEditData(DataIndex.組戻し通知発送日).Value = 組戻し通知発送日D
        mEditData(DataIndex.返金依頼書発送日).Value = 返金依頼書発送日D
        mEditData(DataIndex.返金受領書発送日).Value = 返金受領書発送日D
        mEditData(DataIndex.再送付番号).Value = 再送付番号I
        mEditData(DataIndex.返金対象登録日).Value = 返金対象登録日D
        mEditData(DataIndex.返金口座登録日).Value = 返金口座登録日D
        mEditData(DataIndex.返金データ作成日).Value = 返金データ作成日D

        ' Computed after all values are set, because read-only status depends on them.
        mHasEditTarget = False
        For intIndex = 0 To mEditData.Length - 1
            If mEditData(intIndex).IsReadOnly Then Continue For
            mHasEditTarget = True
            Exit For
        Next intIndex

        ' Set last, so only user changes made from here on mark the form as edited.
        mFormState = EditFormState.SHOWN

    End Sub

    ''' <summary>クラスの持つシステムの値を未設定や未確定を表す値に戻します。</summary>
    Private Sub clearValues()

        種別コードI = Integer.MinValue
        国籍区分I = Integer.MinValue
        世帯コードL = Int64.MinValue
        発送日D = Date.MinValue
        返戻日D = Date.MinValue
        再発送日D = Date.MinValue
        受付日D = Date.MinValue
        審査日D = Date.MinValue
        口座情報入力日D = Date.MinValue
        支給通知書類発送日D = Date.MinValue
        振込予定日D = Date.MinValue
        振込日D = Date.MinValue
        返金日D = Date.MinValue
        辞退日D = Date.MinValue
        勧奨通知送付日D = Date.MinValue
        不備通知送付日D = Date.MinValue
        申請書転送日D = Date.MinValue
        勧奨通知転送日D = Date.MinValue
        組戻し通知発送日D = Date.MinValue
        返金依頼書発送日D = Date.MinValue
        返金受領書発送日D = Date.MinValue
        再送付番号I = Integer.MinValue
        返金対象登録日D = Date.MinValue
        返金口座登録日D = Date.MinValue
        返金データ作成日D = Date.MinValue

    End Sub

    ''' <summary>データベースの情報を更新します。</summary>
    ''' <return>true:処理成功<br/>
    ''' false:処理失敗</return>
    Private Function updateDB() As Boolean

        Dim bolResult As Boolean
        Dim strValue As String
        Dim intIndex As Integer
        Dim datInputDate As Date

        ' Repeats the check for a form with nothing editable, because a SET list would otherwise
        ' be empty.
        If Not mHasEditTarget Then

            ShowErrorMessageInput("更新対象の情報がありません。")
            Return False

        End If

        ' Every key must have been set by the caller, since any MinValue key means the WHERE
        ' clause could not identify the record.
        If 種別コードI = Integer.MinValue OrElse _
            国籍区分I = Integer.MinValue OrElse _
            世帯コードL = Int64.MinValue Then

            ShowErrorMessageInput("更新用のキー情報が指定されていません。")
            Return False

        End If

        ' The form is locked with a wait cursor until the transaction ends; both are restored
        ' further down on every path.
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        '更新のトランザクション開始
        bolResult = gobjDB.DbBeginTrans

        ' A failed begin leaves bolResult False, so nothing is executed, but the rollback below is
        ' still called.
        If Not bolResult Then

            ShowErrorMessageDB(
                "更新準備中にエラーが発生しました。",
                gobjDB.エラー内容)

        End If

        If bolResult Then

            strValue = String.Empty

            ' Builds one field=value pair per editable item, joined with commas; a blank editable
            ' date contributes NULL.
            For intIndex = 0 To mEditData.Length - 1

                If mEditData(intIndex).IsReadOnly Then Continue For

                If Not String.IsNullOrEmpty(strValue) Then strValue &= ","
                strValue &= mEditData(intIndex).SqlFieldName & "=" & mEditData(intIndex).SqlInputValue

            Next intIndex

            ' Writes 審査日時 only when 審査日 is editable and a time was provided. The new 審査日 takes
            ' 審査日時D's time, so a stored 14:05:09.120 is put on the newly entered day.
            If Not mEditData(DataIndex.審査日).IsReadOnly And _
                審査日時D <> Nothing Then

                datInputDate = CDate(mEditData(DataIndex.審査日).InputValue)

                datInputDate = datInputDate.AddHours(審査日時D.Hour)
                datInputDate = datInputDate.AddMinutes(審査日時D.Minute)
                datInputDate = datInputDate.AddSeconds(審査日時D.Second)
                datInputDate = datInputDate.AddMilliseconds(審査日時D.Millisecond)

                If Not String.IsNullOrEmpty(strValue) Then strValue &= ","
                strValue &= gobjDBRelate.GetSqlFieldName("審査日時") & "=" & _
                    gobjDBRelate.GetSqlDateTimeValue(datInputDate)

            End If

            ' The three keys are appended as plain numbers, so they match the numeric key columns.
            strValue = "UPDATE " & TableAccept("定額給付情報") & " SET " & strValue
            strValue &= " WHERE [種別コード]=" & 種別コードI.ToString
            strValue &= " AND [国籍区分]=" & 国籍区分I.ToString
            strValue &= " AND [世帯コード]=" & 世帯コードL.ToString

            strValue &= ";"

            ' Runs the whole update as a single statement inside the transaction, with 60 passed
            ' as DbExecute's second argument.
            bolResult = gobjDB.DbExecute(strValue, 60)

            If Not bolResult Then

                ShowErrorMessageDB(
                    "更新中にエラーが発生しました。",
                    gobjDB.エラー内容)

            End If

            If bolResult Then

                ' The history row for the same key is written in the same transaction, so a
                ' history failure rolls back the update too.
                bolResult = gobjHistory.InsertHistoryProvision(種別コードI, 国籍区分I, 世帯コードL, HistoryAction.UPDATE)

                If Not bolResult Then

                    ShowErrorMessageDB(
                        "更新中にエラーが発生しました。",
                        gobjHistory.ErrorMessage)

                End If

            End If

        End If

        ' Commits only when every previous step succeeded; a failed commit is reported and then
        ' rolled back.
        If bolResult Then

            '更新のトランザクションコミット
            bolResult = gobjDB.DbCommitTrans

            If Not bolResult Then

                ShowErrorMessageDB(
                    "更新処理中にエラーが発生しました。",
                    gobjDB.エラー内容)

            End If

        End If

        ' Any failure (begin, execute, history or commit) ends here with a rollback.
        If Not bolResult Then

            '更新のトランザクションロールバック
            gobjDB.DbRollbackTrans()

        End If

        ' Pending window messages are handled before the form is re-enabled.
        Application.DoEvents()

        Me.Enabled = True
        Me.Cursor = Cursors.Default

        If bolResult Then

            ShowInformationMessage(
                   "申請情報を修正しました。",
                   Me.Text)

        End If

        ' btnUpdate_Click copies the entered values into the items only when this returns True.
        Return bolResult

    End Function

#End Region

#End Region

End Class
