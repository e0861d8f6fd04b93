Namespace lbnCommon

    ''' <summary>
    ''' Параметр таблицы
    ''' </summary>
    ''' <remarks></remarks>
    Public Class GridProperty : Implements IReadWrite

#Region "Поля данных"

        ''' <summary>
        ''' An ActionID of 0 means the value was never set or was cleared. IsValid then returns
        ''' False, and in Union any source with a larger ActionID overrides it.
        ''' </summary>
        Private m_ActionID As Integer = 0
        Private m_PropertyID As Enums.GridPropertyID
        ''' <summary>
        ''' Holds a Color, String, Integer, Byte or Boolean depending on PropertyID. Read and Write
        ''' expect exactly those types.
        ''' </summary>
        Private m_Value

#End Region 'Поля данных

#Region "Конструкторы объека"

        ''' <summary>
        ''' Создание экземпляра объекта с указанными параметрами 
        ''' </summary>
        ''' <remarks></remarks>
        Sub New(ByVal ePropertyID As Enums.GridPropertyID, ByVal tValue As Object)
            m_PropertyID = ePropertyID
            ' Sets the field directly and always takes an ActionID from AllocID, which ranks it in
            ' Union, even when the value equals the type's default.
            m_Value = tValue
            m_ActionID = lbnUtilities.MyAction.AllocID
        End Sub

        ''' <summary>
        ''' Создание экземпляра объекта по значению по умолчанию
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' Used before Read, which overwrites the kind, the action number and, for the listed
            ' kinds, the value. ActionID 0 keeps it invalid until then.
            m_PropertyID = Enums.GridPropertyID.None
            m_Value = -1
            m_ActionID = 0
        End Sub

        ''' <summary>
        ''' Создание экземпляра объекта по образцу
        ''' </summary>
        ''' <param name="oSourProperty">Образец для копирования</param>
        ''' <remarks></remarks>
        Sub New(ByVal oSourProperty As GridProperty)
            CopyFrom(oSourProperty)
        End Sub

        ''' <summary>
        ''' Copies ActionID as well and bypasses the Value setter. The copy therefore ranks exactly
        ''' like its source in Union, and no new action number is taken. oSourProperty must not be
        ''' Nothing.
        ''' </summary>
        Public Sub CopyFrom(ByVal oSourProperty As GridProperty)
            m_PropertyID = oSourProperty.PropertyID
            m_Value = oSourProperty.Value
            m_ActionID = oSourProperty.ActionID
        End Sub

#End Region 'Конструкторы объекта

#Region "Свойства"

        ''' <summary>
        ''' Номер действия
        ''' </summary>
        ''' <remarks></remarks>
        ReadOnly Property ActionID As Integer
            Get
                Return m_ActionID
            End Get
        End Property

        ''' <summary>
        ''' Возвращает вид параметра
        ''' </summary>
        ''' <value>Ваид параметра</value>
        ''' <returns>Вид параметра</returns>
        ''' <remarks></remarks>
        ReadOnly Property PropertyID As Enums.GridPropertyID
            Get
                Return m_PropertyID
            End Get
        End Property

        ''' <summary>
        ''' Ташдает или задает значение параметра
        ''' </summary>
        ''' <value>Значение параметра</value>
        ''' <returns>Значение параметра</returns>
        ''' <remarks></remarks>
        Property Value As Object
            Get
                Return m_Value
            End Get
            Set(ByVal vData As Object)
                ' Assigning the value it already holds keeps the old ActionID, so the property
                ' does not become newer.
                If m_Value <> vData Then
                    m_Value = vData
                    m_ActionID = lbnUtilities.MyAction.AllocID
                End If
            End Set
        End Property

#End Region 'Свойства 

#Region "Методы"

        ''' <summary>
        ''' Сбрасывает параметр в значение по умолчанию
        ''' </summary>
        ''' <remarks></remarks>
        Sub Clear()
            ' PropertyID is kept; only the value and its rank are reset.
            m_ActionID = 0
            m_Value = Nothing
        End Sub

        ''' <summary>
        ''' Проверяет атрибут на корректность значения
        ''' </summary>
        ''' <returns>True - значение в порядке, False - нет</returns>
        ''' <remarks></remarks>
        Function IsValid() As Boolean
            Return Not (m_ActionID = 0)
        End Function

#End Region 'Методы объекта

#Region "Статические процедуры"

        ''' <summary>
        ''' Создает или клонирует атрибут по образцу
        ''' </summary>
        ''' <param name="oSourProperty">Образец для создания атрибута</param>
        ''' <param name="oDestProperty">Атрибут для клонирования по образцу или Nothing</param>
        ''' <remarks></remarks>
        Public Shared Sub Clone(ByVal oSourProperty As GridProperty, ByRef oDestProperty As GridProperty)
            ' A Nothing source clears an existing destination instead of setting it to Nothing. A
            ' Nothing destination gets a new copy, returned through ByRef.
            If oSourProperty Is Nothing Then
                If Not oDestProperty Is Nothing Then oDestProperty.Clear()
            Else
                If oDestProperty Is Nothing Then
                    oDestProperty = New GridProperty(oSourProperty)
                Else
                    oDestProperty.CopyFrom(oSourProperty)
                End If
            End If
        End Sub

#End Region

#Region "Объединение атрибутов"

        ''' <summary>
        ''' Объединение атрибутов
        ''' </summary>
        ''' <param name="oSourProperty">Источник атрибутов для объединения</param>
        ''' <remarks></remarks>
        Sub Union(ByVal oSourProperty As GridProperty)
            With oSourProperty
                ' Takes the source only for the same kind and a strictly larger ActionID. Own 5
                ' and source 7 gives the source value; 7 and 7 keeps the own value.
                If m_PropertyID = .m_PropertyID AndAlso m_ActionID < .m_ActionID Then
                    m_Value = .Value
                    m_ActionID = .ActionID
                End If
            End With
        End Sub

        ''' <summary>
        ''' Объединение атрибутов
        ''' </summary>
        ''' <param name="oSourProperty">Источник атрибутов для объединения</param>
        ''' <param name="oSourProperties">Объединяемая коллекция</param>
        ''' <remarks>Объединяемая колекция должна быть владельцем объединяемых атрибутов</remarks>
        Sub Union(ByVal oSourProperty As GridProperty, ByVal oSourProperties As GridPropertyCollection)
            With oSourProperty
                If m_PropertyID = .m_PropertyID AndAlso m_ActionID < .m_ActionID Then
                    m_Value = .Value
                    m_ActionID = .ActionID
                    ' The owning collection is marked changed only when a value was actually
                    ' taken.
                    oSourProperties.Changed = True
                End If
            End With
        End Sub

        ''' <summary>
        ''' Получение объединения атрибутов
        ''' </summary>
        ''' <param name="oAProperty">Первый атрибут для объединения</param>
        ''' <param name="oBProperty">Второй атрибут для объединения</param>
        ''' <returns>Новый объединенный атрибут</returns>
        ''' <remarks>Только новые атрибуты перезаписывают старые. Новизна атрибута определяется по коду действия</remarks>
        Public Shared Function GetUnion(ByVal oAProperty As GridProperty, ByVal oBProperty As GridProperty) As GridProperty
            ' The result starts as a copy of A, so on equal ActionIDs A's value stays. oAProperty
            ' must not be Nothing.
            Dim oResProperty As New GridProperty(oAProperty)
            oResProperty.Union(oBProperty)
            Return oResProperty
        End Function

#End Region 'Объединение атрибутов

#Region "Интерфейс IReadWrite"

        ''' <summary>
        ''' Record layout is an Int32 ActionID, one byte PropertyID, then a value whose type depends
        ''' on the kind. Write must keep the same order and types.
        ''' </summary>
        Sub Read(ByVal rd As IO.BinaryReader) Implements IReadWrite.Read
            m_ActionID = rd.ReadInt32
            m_PropertyID = CType(rd.ReadByte, beldeLio.Enums.GridPropertyID)
            Dim nColor As Integer
            ' Kinds not listed carry no value in the record. For them m_Value keeps whatever it
            ' held before, which is -1 after the default constructor.
            Select Case m_PropertyID
                Case Enums.GridPropertyID.ForeColor, _
                        Enums.GridPropertyID.FillColor, _
                       Enums.GridPropertyID.FillPatternColor, _
                       Enums.GridPropertyID.LeftBorderColor, _
                       Enums.GridPropertyID.TopBorderColor, _
                       Enums.GridPropertyID.RightBorderColor, _
                       Enums.GridPropertyID.BottomBorderColor
                    nColor = rd.ReadInt32
                    ' FromArgb gives an unnamed colour with the stored ARGB. A named colour comes
                    ' back equal in components but not as the same named Color.
                    m_Value = Color.FromArgb(nColor)
                Case Enums.GridPropertyID.FontName, beldeLio.Enums.GridPropertyID.FormatText
                    m_Value = rd.ReadString
                Case Enums.GridPropertyID.FontSize, Enums.GridPropertyID.Indent
                    m_Value = rd.ReadInt32
                Case Enums.GridPropertyID.FontStyle, _
                        Enums.GridPropertyID.VerticalAlignment, _
                        Enums.GridPropertyID.HorizontalAlignment, _
                        Enums.GridPropertyID.FillPattern
                    m_Value = rd.ReadByte
                Case Enums.GridPropertyID.WrapText
                    m_Value = rd.ReadBoolean
                Case Enums.GridPropertyID.LeftBorderStyle, _
                        Enums.GridPropertyID.TopBorderStyle, _
                        Enums.GridPropertyID.RightBorderStyle, _
                        Enums.GridPropertyID.BottomBorderStyle
                    m_Value = rd.ReadByte
                Case Enums.GridPropertyID.LeftBorderWeight, _
                        Enums.GridPropertyID.TopBorderWeight, _
                        Enums.GridPropertyID.RightBorderWeight, _
                        Enums.GridPropertyID.BottomBorderWeight
                    m_Value = rd.ReadByte
            End Select
        End Sub

        Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
            Dim nColor As Integer
            wt.Write(m_ActionID)
            ' PropertyID is stored as one byte, so kinds must stay within 0 to 255.
            wt.Write(CByte(m_PropertyID))
            Select Case m_PropertyID
                Case Enums.GridPropertyID.ForeColor, _
                        Enums.GridPropertyID.FillColor, _
                       Enums.GridPropertyID.FillPatternColor, _
                       Enums.GridPropertyID.LeftBorderColor, _
                       Enums.GridPropertyID.TopBorderColor, _
                       Enums.GridPropertyID.RightBorderColor, _
                       Enums.GridPropertyID.BottomBorderColor
                    ' The value must be a Color here. Any other type makes the cast throw after
                    ' ActionID and PropertyID have already been written.
                    nColor = CType(m_Value, Color).ToArgb
                    wt.Write(nColor)
                Case Enums.GridPropertyID.FontName, beldeLio.Enums.GridPropertyID.FormatText
                    wt.Write(If(CStr(m_Value), String.Empty))
                Case Enums.GridPropertyID.FontSize, Enums.GridPropertyID.Indent
                    wt.Write(CInt(m_Value))
                Case Enums.GridPropertyID.FontStyle, _
                        Enums.GridPropertyID.VerticalAlignment, _
                        Enums.GridPropertyID.HorizontalAlignment, _
                        Enums.GridPropertyID.FillPattern
                    wt.Write(CByte(m_Value))
                Case Enums.GridPropertyID.WrapText
                    wt.Write(CBool(m_Value))
                Case Enums.GridPropertyID.LeftBorderStyle, _
                        Enums.GridPropertyID.TopBorderStyle, _
                        Enums.GridPropertyID.RightBorderStyle, _
                        Enums.GridPropertyID.BottomBorderStyle
                    wt.Write(CByte(m_Value))
                Case Enums.GridPropertyID.LeftBorderWeight, _
                        Enums.GridPropertyID.TopBorderWeight, _
                        Enums.GridPropertyID.RightBorderWeight, _
                        Enums.GridPropertyID.BottomBorderWeight
                    wt.Write(CByte(m_Value))
            End Select
        End Sub

#End Region 'Интерфейс IReadWrite

    End Class

End Namespace
