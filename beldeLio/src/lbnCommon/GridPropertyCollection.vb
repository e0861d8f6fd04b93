Namespace lbnCommon

    ''' <summary>
    ''' Коллекция атрибутов
    ''' </summary>
    ''' <remarks>В коллекции чатрибуты упйорядоченны по значениям констант <see cref="beldeLio.Enums.GridPropertyID">GridPropertyID</see> в порядке возрастания.</remarks>
    Public Class GridPropertyCollection : Implements IGridProperties, IReadWrite

#Region "Данные коллекции"

        ''' <summary>
        ''' Keyed by the byte value of GridPropertyID, so there is one entry per kind. Enumeration
        ''' and index order follow ascending kind, not insertion order. Kinds above 255 make CByte
        ''' throw.
        ''' </summary>
        Private m_KeyList As New SortedList(Of Byte, GridProperty)
        ''' <summary>
        ''' Показывает, измняилась ли коллекция
        ''' </summary>
        ''' <remarks></remarks>
        Private m_Changed As Byte

#End Region

#Region "Методы коллекции"

        ''' <summary>
        ''' Changed is not touched here.
        ''' </summary>
        Public Sub Clear()
            m_KeyList.Clear()
        End Sub

#End Region

#Region "Добавление атрибутов в коллекцию"

        ''' <summary>
        ''' Добавление или изменение свойства
        ''' </summary>
        ''' <param name="PropertyID">Вид параметра для добавления или изменения</param>
        ''' <param name="vPropertyValue">Значение параметра</param>
        ''' <remarks></remarks>
        Public Sub AddOrModify(ByVal PropertyID As Enums.GridPropertyID, ByVal vPropertyValue As Object)
            ' An existing entry is updated in place through Value, so it gets a new ActionID only
            ' if the value differs. Changed is set in either case.
            If m_KeyList.ContainsKey(CByte(PropertyID)) Then
                m_KeyList.Item(CByte(PropertyID)).Value = vPropertyValue
            Else
                Dim oNewProperty As New GridProperty(PropertyID, vPropertyValue)
                m_KeyList.Add(CByte(PropertyID), oNewProperty)
            End If
            m_Changed = 1
        End Sub

        ''' <summary>
        ''' Добавление атрибута в коллекцию
        ''' </summary>
        ''' <param name="oProperty">Атрибут для добавления</param>
        ''' <remarks></remarks>
        Public Sub Add(ByVal oProperty As GridProperty)
            Add(oProperty.PropertyID, oProperty)
        End Sub

        ''' <summary>
        ''' Добавление атрибута в коллекцию
        ''' </summary>
        ''' <param name="PropertyID">Вид атрибута для добавления</param>
        ''' <param name="oProperty">Атрибут для добавления</param>
        ''' <remarks></remarks>
        Public Sub Add(ByVal PropertyID As Enums.GridPropertyID, ByVal oProperty As GridProperty)
            ' An existing kind is left as it is: the new object is dropped and Changed is not set.
            ' The object itself is stored, not a copy. It is keyed by PropertyID even if oProperty
            ' reports another kind.
            If Not m_KeyList.ContainsKey(CByte(PropertyID)) Then
                m_KeyList.Add(CByte(PropertyID), oProperty)
                m_Changed = 1
            End If
        End Sub

        ''' <summary>
        ''' Проверка наличия в коллекции атрибута заданного вида
        ''' </summary>
        ''' <param name="PropertyID">Проверяемый вид атрибута</param>
        ''' <value>Проверяемый вид атрибута</value>
        ''' <returns>Атрибут заданного вида или Nothing, если атрибут отсуствует</returns>
        ''' <remarks></remarks>
        Friend Default ReadOnly Property F_Item(ByVal PropertyID As Enums.GridPropertyID) As GridProperty
            Get
                ' Returns the stored instance. Changes made through it act on this collection
                ' without setting Changed.
                If m_KeyList.ContainsKey(CByte(PropertyID)) Then
                    Return m_KeyList.Item(CByte(PropertyID))
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public Function GetPropertyValue(ByVal PropertyID As Enums.GridPropertyID) As Object
            Dim oProperty As GridProperty = Me.F_Item(PropertyID)
            ' Nothing means either no entry of that kind or an entry whose value is Nothing.
            If oProperty Is Nothing Then Return Nothing Else Return oProperty.Value
        End Function

        Public ReadOnly Property Values(ByVal nIndex As Integer) As GridProperty
            Get
                ' nIndex counts in ascending kind order, from 0 to UBound. Outside that range the
                ' list throws ArgumentOutOfRangeException.
                Return m_KeyList.Values.Item(nIndex)
            End Get
        End Property

        ''' <summary>
        ''' Ташдает или задает признак изменяемости коллекции
        ''' </summary>
        ''' <value>False - изменений не было, True - изменения были</value>
        ''' <returns>False - изменений не было, True - изменения были</returns>
        ''' <remarks></remarks>
        Public Property Changed() As Boolean
            Get
                Return (m_Changed > 0)
            End Get
            Set(ByVal vData As Boolean)
                m_Changed = CByte(IIf(vData, 1, 0))
            End Set
        End Property

#End Region 'Добавление атрибутов в коллекцию

#Region "Удаление атрибутов из коллекции"

        ''' <summary>
        ''' Удаление атрибута из коллекции
        ''' </summary>
        ''' <param name="oProperty">Атрибут для удаления</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal oProperty As GridProperty)
            ' Removing an absent kind does nothing. No Remove overload sets Changed.
            m_KeyList.Remove(CByte(oProperty.PropertyID))
        End Sub

        ''' <summary>
        ''' Удаление из коллекции атрибута заданного вида
        ''' </summary>
        ''' <param name="PropertyID">Вид атрибута для удаления</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal PropertyID As Enums.GridPropertyID)
            m_KeyList.Remove(CByte(PropertyID))
        End Sub

        ''' <summary>
        ''' Удаление атрибута с порядковым номером nIndex
        ''' </summary>
        ''' <param name="nIndex">Порядковый номер удаемого атрибута</param>
        ''' <remarks></remarks>
        Public Sub RemoveAt(ByVal nIndex As Integer)
            ' Throws when nIndex is outside 0 to UBound.
            m_KeyList.RemoveAt(nIndex)
        End Sub

#End Region

#Region "Проверка наличия атрибута в коллекции"

        ''' <summary>
        ''' Возвращает номер заданного атрибута в коллекции
        ''' </summary>
        ''' <param name="PropertyID">Проверяемый тип атрибута</param>
        ''' <returns>Номер заданного атрибута в коллекции или -1, если заданного атрибута нет</returns>
        ''' <remarks></remarks>
        Function IndexOf(ByVal PropertyID As Enums.GridPropertyID) As Integer
            ' Gives -1 when the kind is absent, otherwise a position usable with Values and
            ' RemoveAt.
            Return m_KeyList.IndexOfKey(CByte(PropertyID))
        End Function

        ''' <summary>
        ''' Проверка наличия атрибута в коллекции
        ''' </summary>
        ''' <param name="oProperty">Атрибут проверяемый на наличие в коллекции</param>
        ''' <returns>True - атрибут есть в коллекции, False - отсутствует</returns>
        ''' <remarks></remarks>
        Function Contains(ByVal oProperty As GridProperty) As Boolean
            ' Matches by kind only; the value and ActionID of oProperty are not compared.
            Return m_KeyList.ContainsKey(CByte(oProperty.PropertyID))
        End Function

        ''' <summary>
        ''' The getter returns the GridProperty object while the setter takes a plain value. Reading
        ''' Item and assigning it back therefore stores the object as the value. GetPropertyValue
        ''' returns the value itself.
        ''' </summary>
        Property Item(ByVal PropertyID As Enums.GridPropertyID) As Object
            Get
                If m_KeyList.ContainsKey(CByte(PropertyID)) Then
                    Return m_KeyList.Item(CByte(PropertyID))
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Object)
                AddOrModify(PropertyID, value)
            End Set
        End Property

        Public Function ContainsKey(ByVal PropertyID As Enums.GridPropertyID) As Boolean Implements IGridProperties.ContainsKey
            Return m_KeyList.ContainsKey(CByte(PropertyID))
        End Function

#End Region 'Проверка наличия атрибута в коллекции

#Region "Проверка значений в коллекции"

        ''' <summary>
        ''' Возвращает количество элементов коллекции
        ''' </summary>
        ''' <returns>Количество элементов коллекции</returns>
        ''' <remarks></remarks>
        Function Count() As Integer Implements IGridProperties.Count
            Return m_KeyList.Count
        End Function

        ''' <summary>
        ''' Возвращает верхний индекс коллекции
        ''' </summary>
        ''' <returns>Верхний индекс коллекции</returns>
        ''' <remarks></remarks>
        Public Function UBound() As Integer Implements IGridProperties.UBound
            ' Gives -1 for an empty collection, so a loop from 0 to UBound runs no times.
            Return m_KeyList.Count - 1
        End Function

#End Region 'Проверка значений в коллекции

#Region "Копирование коллекции"

        ''' <summary>
        ''' Копировать из коллекции
        ''' </summary>
        ''' <param name="oSourProperties">Исходная коллекция</param>
        ''' <remarks></remarks>
        Sub CopyFrom(ByVal oSourProperties As GridPropertyCollection) Implements IGridProperties.CopyFrom
            ' Clearing first means entries absent from the source do not survive. A Nothing source
            ' leaves the collection empty.
            Clear()
            If Not oSourProperties Is Nothing Then
                With oSourProperties
                    Dim oNewProperty As GridProperty
                    For index As Integer = 0 To .Count - 1
                        ' Each property is copied with its ActionID. The copy ranks the same in
                        ' later unions and shares no GridProperty objects with the source.
                        oNewProperty = New GridProperty(.Values(index))
                        Add(oNewProperty)
                    Next index
                End With
            End If
            ' The Add calls above set Changed; a fresh copy counts as unchanged.
            m_Changed = 0
        End Sub

        ''' <summary>
        ''' Создание копии коллекции атрибутов
        ''' </summary>
        ''' <param name="oSourPropeties">Исходная коллекция или Nothing</param>
        ''' <param name="oDestProperties">Целевая коллекция или Nothing</param>
        ''' <remarks>В целевую коллекцию копируются атрибуты из исходной</remarks>
        Public Shared Sub Clone(ByVal oSourPropeties As GridPropertyCollection, ByRef oDestProperties As GridPropertyCollection)
            If oSourPropeties Is Nothing Then
                ' A Nothing source empties the destination.
                If Not oDestProperties Is Nothing Then oDestProperties.CopyFrom(oSourPropeties)
            Else
                If oDestProperties Is Nothing Then
                    oDestProperties = New GridPropertyCollection(oSourPropeties)
                Else
                    oDestProperties.CopyFrom(oSourPropeties)
                End If
            End If
        End Sub

#End Region

#Region "Конструкторы объекта"

        ''' <summary>
        ''' Создание экземпляра объекта
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            m_Changed = 0
        End Sub

        ''' <summary>
        ''' Создание копии коллекции атрибутов
        ''' </summary>
        ''' <param name="oSourPropeties">Исходная коллекция или Nothing</param>
        ''' <remarks>В новую коллекцию копируются атрибуты из исходной</remarks>
        Sub New(ByVal oSourPropeties As GridPropertyCollection)
            m_Changed = 0
            CopyFrom(oSourPropeties)
            m_Changed = 0
        End Sub

#End Region 'Конструкторы объекта

#Region "Объединение коллекций атрибутов"

        ''' <summary>
        ''' Объединение атрибутов
        ''' </summary>
        ''' <param name="oSourProperties">Исходная коллекция для объединения атрибутов</param>
        ''' <remarks></remarks>
        Sub Union(ByVal oSourProperties As GridPropertyCollection) Implements IGridProperties.Union
            ' A Nothing source leaves the collection and Changed as they are.
            If oSourProperties Is Nothing Then Exit Sub
            With oSourProperties
                Dim oProperty As GridProperty
                For Each kvCell As KeyValuePair(Of Byte, GridProperty) In .m_KeyList
                    If ContainsKey(CType(kvCell.Key, Enums.GridPropertyID)) Then
                        oProperty = F_Item(CType(kvCell.Key, Enums.GridPropertyID))
                        ' Existing kinds follow the newer-wins rule and set Changed only when the
                        ' source value is taken.
                        oProperty.Union(kvCell.Value, Me)
                    Else
                        ' Missing kinds are added as copies, so later edits to the source do not
                        ' reach this collection.
                        oProperty = New GridProperty(kvCell.Value)
                        Add(oProperty)
                    End If
                Next kvCell
            End With
        End Sub

        ''' <summary>
        ''' Удаление из коллекции атрибутов
        ''' </summary>
        ''' <param name="oSourProperties">Исходная коллекция атрибутов</param>
        ''' <remarks></remarks>
        Sub Deduce(ByVal oSourProperties As GridPropertyCollection)
            ' Removes every kind present in the source, whatever its value or ActionID.
            ' oSourProperties must not be Nothing, and Changed is not set.
            With oSourProperties
                Dim oProperty As GridProperty
                For index As Integer = 0 To .Count - 1
                    oProperty = .Values(index)
                    If Contains(oProperty) Then Remove(oProperty)
                Next index
            End With
        End Sub

        ''' <summary>
        ''' Пересечение коллекции атрибутов
        ''' </summary>
        ''' <param name="oSourProperties">Исходная коллекция атрибутов</param>
        ''' <remarks></remarks>
        Sub Intersect(ByVal oSourProperties As GridPropertyCollection)
            ' Here a Nothing source is ignored, whereas Deduce reads its argument directly.
            If oSourProperties Is Nothing Then Exit Sub

            ' ToList takes a snapshot, since removing from m_KeyList while enumerating it directly
            ' would throw InvalidOperationException.
            For Each kvCell As KeyValuePair(Of Byte, GridProperty) In m_KeyList.ToList()
                ' Only the kind is checked, and kept entries keep this collection's values. An
                ' empty source removes everything.
                If oSourProperties.ContainsKey(CType(kvCell.Key, Enums.GridPropertyID)) Then
                Else
                    Remove(CType(kvCell.Key, Enums.GridPropertyID))
                End If
            Next kvCell
        End Sub

#End Region 'Объединение коллекций атрибутов

#Region "Получение объединения коллекций атрибутов"

        ''' <summary>
        ''' Получение объединения коллекций
        ''' </summary>
        ''' <param name="oAProperties">Первая коллекция для объединения</param>
        ''' <param name="oBProperties">Вторая коллекция для объединения</param>
        ''' <returns>Новая объединенная коллекция атрибутов</returns>
        ''' <remarks>Только новые атрибуты перезаписывают старые. Новизна определяется по коду действия.
        ''' Если таковых в коллекциях нет то вторая коллекция перезаписывает первую.
        ''' </remarks>
        Public Shared Function GetUnion(ByVal oAProperties As GridPropertyCollection, ByVal oBProperties As GridPropertyCollection) As GridPropertyCollection
            ' B is the base and A is merged in, so A's entry wins only with a strictly larger
            ' ActionID. FontSize with ActionID 3 in B and 5 in A gives A's size; 4 in both gives
            ' B's.
            Dim oResProperty As New GridPropertyCollection(oBProperties)
            ' The copy starts with Changed False. The Union sets it when anything from A is added
            ' or taken.
            oResProperty.Union(oAProperties)
            Return oResProperty
        End Function

        ''' <summary>
        ''' Получение удаления из коллекции для второй коллекции атрибутов
        ''' </summary>
        ''' <param name="oAProperties">Коллекция атрибутов из которой производится удаление</param>
        ''' <param name="oBProperties">Удаляемые атрибуты</param>
        ''' <returns>Новая коллекция атрибутов</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeduce(ByVal oAProperties As GridPropertyCollection, ByVal oBProperties As GridPropertyCollection) As GridPropertyCollection
            ' oBProperties must not be Nothing, because Deduce reads it directly.
            Dim oResProperty As New GridPropertyCollection(oAProperties)
            oResProperty.Deduce(oBProperties)
            Return oResProperty
        End Function

        ''' <summary>
        ''' Возвращает пересечение атрибутов
        ''' </summary>
        ''' <param name="oAProperties">Первая коллекция атрибутов для пересечения</param>
        ''' <param name="oBProperties">Вторая коллекция атрибутов для пересеченяи</param>
        ''' <returns>Результат пересечения коллекций атрибутов</returns>
        ''' <remarks></remarks>
        Public Shared Function GetIntersect(ByVal oAProperties As GridPropertyCollection, ByVal oBProperties As GridPropertyCollection) As GridPropertyCollection
            ' The result keeps A's values for the kinds that B also has.
            Dim oResProperty As New GridPropertyCollection(oAProperties)
            oResProperty.Intersect(oBProperties)
            Return oResProperty
        End Function

#End Region 'Получение объединения коллекций атрибутов

#Region "Обновление стиля"

        ''' <summary>
        ''' Обновление стиля
        ''' </summary>
        ''' <param name="oStyle"></param>
        ''' <remarks>Обновляет переданный стиль в соответствии со свойствами коллекции</remarks>
        Friend Sub UpdateStyle(ByRef oStyle As elriRel.Style)
            Dim nNextItemPro As Boolean = False
            ' A failed cast or assignment skips only that statement. One bad value does not stop
            ' the remaining properties from being applied.
            On Error Resume Next
            Dim eID As Enums.GridPropertyID
            Dim kv As KeyValuePair(Of Byte, GridProperty)
            Dim oProperty As GridProperty
            Dim enmCntr As IEnumerator(Of KeyValuePair(Of Byte, GridProperty)) = m_KeyList.GetEnumerator
            While enmCntr.MoveNext
                kv = enmCntr.Current
                eID = CType(kv.Key, Enums.GridPropertyID)
                oProperty = kv.Value
                nNextItemPro = True
                If nNextItemPro Then
                    ' Each case casts to the style's type. A value of another type, such as the
                    ' default -1, fails the cast, and that part of the style keeps its previous
                    ' setting.
                    Select Case eID
                        Case Enums.GridPropertyID.ForeColor
                            oStyle.ForeColor = CType(oProperty.Value, Color)
                        Case Enums.GridPropertyID.FontName
                            oStyle.Font.FontName = CStr(oProperty.Value)
                        Case Enums.GridPropertyID.FontSize
                            oStyle.Font.FontSize = CInt(oProperty.Value)
                        Case Enums.GridPropertyID.FontStyle
                            oStyle.Font.FontStyle = CType(oProperty.Value, System.Drawing.FontStyle)
                        Case Enums.GridPropertyID.VerticalAlignment
                            oStyle.Alignment.Vertical = CType(oProperty.Value, Enums.VerticalAlignment)
                        Case Enums.GridPropertyID.HorizontalAlignment
                            oStyle.Alignment.Horizontal = CType(oProperty.Value, Enums.HorizontalAlignment)
                        Case Enums.GridPropertyID.Indent
                            oStyle.Alignment.Indent = CInt(oProperty.Value)
                        Case Enums.GridPropertyID.WrapText
                            oStyle.Alignment.WrapText = CBool(oProperty.Value)
                        Case Enums.GridPropertyID.FillColor
                            oStyle.Interior.Color = CType(oProperty.Value, Color)
                        Case Enums.GridPropertyID.FillPatternColor
                            oStyle.Interior.PatternColor = CType(oProperty.Value, Color)
                        Case Enums.GridPropertyID.FillPattern
                            oStyle.Interior.Pattern = CType(oProperty.Value, beldeLio.elriRel.Interior.PatternStyle)
                        Case Enums.GridPropertyID.LeftBorderStyle
                            oStyle.LeftBorder.Style = CType(oProperty.Value, beldeLio.elriRel.Border.LineStyle)
                        Case Enums.GridPropertyID.LeftBorderColor
                            oStyle.LeftBorder.Color = CType(oProperty.Value, Color)
                        Case Enums.GridPropertyID.LeftBorderWeight
                            oStyle.LeftBorder.Weight = CType(oProperty.Value, beldeLio.elriRel.Border.LineWeight)
                        Case Enums.GridPropertyID.TopBorderStyle
                            oStyle.TopBorder.Style = CType(oProperty.Value, beldeLio.elriRel.Border.LineStyle)
                        Case Enums.GridPropertyID.TopBorderColor
                            oStyle.TopBorder.Color = CType(oProperty.Value, Color)
                        Case Enums.GridPropertyID.TopBorderWeight
                            oStyle.TopBorder.Weight = CType(oProperty.Value, beldeLio.elriRel.Border.LineWeight)
                        Case Enums.GridPropertyID.RightBorderStyle
                            oStyle.RightBorder.Style = CType(oProperty.Value, beldeLio.elriRel.Border.LineStyle)
                        Case Enums.GridPropertyID.RightBorderColor
                            oStyle.RightBorder.Color = CType(oProperty.Value, Color)
                        Case Enums.GridPropertyID.RightBorderWeight
                            oStyle.RightBorder.Weight = CType(oProperty.Value, beldeLio.elriRel.Border.LineWeight)
                        Case Enums.GridPropertyID.BottomBorderStyle
                            oStyle.BottomBorder.Style = CType(oProperty.Value, beldeLio.elriRel.Border.LineStyle)
                        Case Enums.GridPropertyID.BottomBorderColor
                            oStyle.BottomBorder.Color = CType(oProperty.Value, Color)
                        Case Enums.GridPropertyID.BottomBorderWeight
                            oStyle.BottomBorder.Weight = CType(oProperty.Value, beldeLio.elriRel.Border.LineWeight)
                        Case Enums.GridPropertyID.FormatText
                            oStyle.FormatText = CStr(oProperty.Value)
                        Case Enums.GridPropertyID.ButtonEnabled
                            oStyle.ButtonEnabled = CByte(oProperty.Value)
                    End Select
                End If
            End While
            If enmCntr IsNot Nothing Then enmCntr.Dispose()
        End Sub

#End Region 'Обновление стиля

#Region "Интерфейс IReadWrite"

        ''' <summary>
        ''' Stream layout is an Int32 count, then that many records as written by
        ''' GridProperty.Write.
        ''' </summary>
        Sub Read(ByVal rd As IO.BinaryReader) Implements IReadWrite.Read
            Clear()
            Dim nCount As Integer = rd.ReadInt32
            ' A count of 0 or below, or of 1000 and above, reads nothing more and leaves the
            ' collection empty. Write never produces more than 256 records, since keys are bytes.
            If nCount <= 0 OrElse nCount >= 1000 Then Exit Sub
            For index As Integer = 0 To nCount - 1
                Dim oProperty As New GridProperty
                oProperty.Read(rd)
                ' A repeated kind is dropped by Add, but its record has already been read, so the
                ' stream stays aligned. Changed ends True when anything was added.
                Add(oProperty)
            Next index
        End Sub

        Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
            ' Records go out in ascending kind order; Read does not depend on that order.
            Dim nCount As Integer = Count()
            wt.Write(nCount)
            For index As Integer = 0 To nCount - 1
                Values(index).Write(wt)
            Next index
        End Sub

#End Region 'Интерфейс IReadWrite

    End Class

End Namespace
