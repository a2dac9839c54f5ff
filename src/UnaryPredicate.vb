''' <summary>
''' Represents a unary operator applied to a single operand expression.
''' </summary>
Friend Class UnaryPredicate
    Inherits ExpressionBase
    Implements IUnaryPredicate

#Region "Constructor"

    ''' <summary>
    ''' Instantiates a new <see cref="UnaryPredicate"/>.
    ''' </summary>
    Public Sub New(ByVal Context As IQueryContext, ByVal [Operator] As UnaryOperator, ByVal Operand As Expression2)
        ' Operand is checked for Nothing before the base class's helper e wraps it, so a null
        ' operand fails with ArgumentNullException rather than inside e.
        MyBase.New(Context)

        If Operand Is Nothing Then Throw New ArgumentNullException(StringTable.a(295575))

        ' Operand and Operator are both assigned before the DataType check below, because
        ' DataTypeCore derives the type from Operator and Operand.DataType. A Nothing result
        ' rejects an operator and operand-type pair that DataTypeHelper.g cannot type.
        Me.Operand = e(Operand)
        Me.Operator = [Operator]

        If Me.DataType Is Nothing Then Throw New ArgumentException(String.Format(StringTable.a(295567), DataTypeHelper.j(Operand.DataType), OperatorFormatter.a([Operator])))
    End Sub

#End Region

    Public Overrides Function GetHashCode() As Integer
        ' Combines the same two members that Equals compares, so two predicates that are equal get
        ' the same hash.
        Return [Operator].GetHashCode Xor Operand.GetHashCode
    End Function

    ''' <summary>
    ''' Another UnaryPredicate is equal only when both its Operator and its Operand are equal. Any
    ''' other kind of object is passed to the base class's Equals.
    ''' </summary>
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is UnaryPredicate Then
            With DirectCast(obj, UnaryPredicate)
                If [Operator].Equals(.Operator) Then
                    If Operand.Equals(.Operand) Then Return True
                End If
            End With

            Return False
        Else
            Return MyBase.Equals(obj)
        End If
    End Function

    Protected Overrides Function Accept(ByVal visitor As IExpressionVisitor) As String
        ' Double dispatch: the visitor's RenderUnary produces the text for this predicate.
        Return visitor.RenderUnary(Me)
    End Function


#Region "Properties"

    ''' <summary>
    ''' Gets the <see cref="Expression2"/> to which this <see cref="UnaryPredicate"/> applies its <see cref="Operator"/>.
    ''' </summary>
    Public Property Operand() As Expression2
        Get
            Return Me._operand
        End Get
        Private Set(ByVal value As Expression2)
            Me._operand = value
        End Set
    End Property
    Dim _operand As Expression2
    ''' <summary>
    ''' Explicit interface implementation that exposes the same Operand as IOperand. The private
    ''' setter keeps the operand fixed after construction.
    ''' </summary>
    Private ReadOnly Property IUnaryPredicate_Operand() As IOperand Implements IUnaryPredicate.Operand
        Get
            Return Operand
        End Get
    End Property

    ''' <summary>
    ''' Gets the <see cref="UnaryOperator"/> which this <see cref="UnaryPredicate"/> applies to its <see cref="Operand"/>.
    ''' </summary>
    Public Property [Operator]() As UnaryOperator
        Get
            Return Me._operator
        End Get
        Private Set(ByVal value As UnaryOperator)
            Me._operator = value
        End Set
    End Property
    Private _operator As UnaryOperator
    ''' <summary>
    ''' Explicit interface implementation returning the same value as Operator. The setter is
    ''' private, so the operator cannot change once the constructor has run.
    ''' </summary>
    Private ReadOnly Property IUnaryPredicate_Operator() As UnaryOperator Implements IUnaryPredicate.Operator
        Get
            Return [Operator]
        End Get
    End Property

#Region "Cached Values"

    ''' <summary>
    ''' Each member's numeric value indexes validFields. ClearCachedFields resets indices 0 to 4,
    ''' which are the first five members.
    ''' </summary>
    Private Enum CachedField
        ResultIndependence
        SearchConditionField
        NegativeSearchField
        NegativeOperatorField
        NegativeExistsField
        Spare
    End Enum

    ''' <summary>
    ''' Finds out whether this Operator has an opposite Operator.
    ''' </summary>
    Private ReadOnly Property NegativeOperatorExists() As Boolean
        Get
            ' Only operators d and e have an opposite here. The answer is computed once and reused
            ' until ClearCachedFields runs.
            If NeedsRefresh(CachedField.NegativeExistsField) Then
                cachedNegativeExists = (Me.Operator = UnaryOperator.d OrElse Me.Operator = UnaryOperator.e)
            End If

            Return cachedNegativeExists
        End Get
    End Property
    Dim cachedNegativeExists As Boolean
    ''' <summary>
    ''' Obtains the opposite <see cref="UnaryOperator"/> from the <see cref="Operator"/>.
    ''' </summary>
    Private ReadOnly Property NegativeOperator() As UnaryOperator
        Get
            ' Operators d and e map to each other. Any other operator caches Nothing, and the
            ' check below then throws on this call and on every later call, because the field
            ' stays marked valid. Callers read this only after NegativeOperatorExists is True.
            If NeedsRefresh(CachedField.NegativeOperatorField) Then
                Select Case Me.Operator
                    Case UnaryOperator.d : cachedNegativeOperator = UnaryOperator.e
                    Case UnaryOperator.e : cachedNegativeOperator = UnaryOperator.d
                    Case Else : cachedNegativeOperator = Nothing
                End Select
            End If

            If Not cachedNegativeOperator.HasValue Then Throw New InvalidOperationException(String.Format(StringTable.a(326817), Me.Operator))


            Return cachedNegativeOperator.Value
        End Get
    End Property
    Dim cachedNegativeOperator As UnaryOperator?

    ''' <summary>
    ''' Returns True only when the operand accepts, for this table, both this operator's search kind
    ''' and its opposite. Both properties throw for operators whose kind or opposite is not defined.
    ''' </summary>
    Private Function ComputeObtainsIndex(ByVal operand As Expression2, ByVal table As TableReference) As Boolean
        If Not operand(table, SearchCondition) Then Return False
        If Not operand(table, NegativeSearchCondition) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Finds out whether the operand supports both <see cref="SearchCondition"/> and <see cref="NegativeSearchCondition"/> for the table.
    ''' </summary>
    Private ReadOnly Property NegativeOperatorObtainsIndex(ByVal Table As TableReference, Optional ByVal Operand As Expression2 = Nothing) As Boolean
        Get
            ' An explicit operand bypasses the cache. The cache is keyed only by table, so results
            ' for a different operand must not be stored under that key.
            If Operand IsNot Nothing Then Return ComputeObtainsIndex(Operand, Table)
            ' The table is boxed so it can serve as the dictionary key. The result for each table
            ' is computed once against Me.Operand and kept until ResetState clears the cache.
            Dim key As ReferenceBox(Of TableReference) = ReferenceBoxFactory.Create(Of TableReference)(Table)

            Dim value As Boolean
            If Not obtainsIndexCache.TryGetValue(key, value) Then
                value = ComputeObtainsIndex(Me.Operand, Table)
                obtainsIndexCache.Add(key, value)
            End If

            Return value
        End Get
    End Property

    ''' <summary>
    ''' Returns True when the operand accepts this operator's search kind for the table but not the
    ''' opposite kind. In that case swapping to the opposite operator would give up a usable search.
    ''' </summary>
    Private Function ComputeLosesIndex(ByVal operand As Expression2, ByVal table As TableReference) As Boolean
        If Not operand(table, SearchCondition) Then Return False
        If operand(table, NegativeSearchCondition) Then Return False
        Return True
    End Function


#End Region

    Private ReadOnly Property NegativeOperatorLosesIndex(ByVal Table As TableReference, Optional ByVal Operand As Expression2 = Nothing) As Boolean
        Get
            ' Same caching scheme as NegativeOperatorObtainsIndex. An explicit operand is computed
            ' directly, and Me.Operand results are cached per table.
            If Operand IsNot Nothing Then Return ComputeLosesIndex(Operand, Table)
            Dim key As ReferenceBox(Of TableReference) = ReferenceBoxFactory.Create(Of TableReference)(Table)

            Dim value As Boolean
            If Not losesIndexCache.TryGetValue(key, value) Then
                value = ComputeLosesIndex(Me.Operand, Table)
                losesIndexCache.Add(key, value)
            End If

            Return value
        End Get
    End Property
#Region "Cached Values"

    ''' <summary>
    ''' Exposes the internal Lookup table.
    ''' </summary>
    Private ReadOnly Property SearchCondition() As SearchConditionKind
        Get
            ' Operator a maps to kind a, d to g and e to h. Operators b and c, and any other
            ' operator, cache Nothing, so reading this property for them throws
            ' InvalidOperationException.
            If NeedsRefresh(CachedField.SearchConditionField) Then
                Select Case Me.Operator
                    Case UnaryOperator.a : cachedSearchCondition = SearchConditionKind.a
                    Case UnaryOperator.b : cachedSearchCondition = Nothing
                    Case UnaryOperator.c : cachedSearchCondition = Nothing
                    Case UnaryOperator.d : cachedSearchCondition = SearchConditionKind.g
                    Case UnaryOperator.e : cachedSearchCondition = SearchConditionKind.h
                    Case Else : cachedSearchCondition = Nothing
                End Select
            End If

            If Not cachedSearchCondition.HasValue Then Throw New InvalidOperationException(StringTable.a(295647))
            Return cachedSearchCondition.Value
        End Get
    End Property
    Dim cachedSearchCondition As SearchConditionKind?

    ''' <summary>
    ''' Exposes the internal Lookup table.
    ''' </summary>
    Private ReadOnly Property NegativeSearchCondition() As SearchConditionKind
        Get
            ' Pairs each kind with its opposite: a with b, c with f, d with e, and g with h. Only
            ' a, g and h can come from SearchCondition. For example, operator d gives kind g,
            ' whose opposite here is h.
            If NeedsRefresh(CachedField.NegativeSearchField) Then
                Dim value As SearchConditionKind = SearchCondition
                Select Case value
                    Case SearchConditionKind.a : cachedNegativeSearchCondition = SearchConditionKind.b
                    Case SearchConditionKind.b : cachedNegativeSearchCondition = SearchConditionKind.a
                    Case SearchConditionKind.c : cachedNegativeSearchCondition = SearchConditionKind.f
                    Case SearchConditionKind.e : cachedNegativeSearchCondition = SearchConditionKind.d
                    Case SearchConditionKind.d : cachedNegativeSearchCondition = SearchConditionKind.e
                    Case SearchConditionKind.f : cachedNegativeSearchCondition = SearchConditionKind.c
                    Case SearchConditionKind.g : cachedNegativeSearchCondition = SearchConditionKind.h
                    Case SearchConditionKind.h : cachedNegativeSearchCondition = SearchConditionKind.g
                    Case Else : cachedNegativeSearchCondition = Nothing
                End Select
            End If

            If Not cachedNegativeSearchCondition.HasValue Then Throw New ApplicationException(String.Format(StringTable.a(295654), SearchCondition))

            Return cachedNegativeSearchCondition.Value
        End Get
    End Property
    Dim cachedNegativeSearchCondition As SearchConditionKind?

#End Region

#End Region


    ''' <summary>
    ''' Delegates typing to DataTypeHelper.g with the operator and the operand's type. A Nothing
    ''' result is what makes the constructor throw.
    ''' </summary>
    Protected Overloads Overrides ReadOnly Property DataTypeCore As Type
        Get
            Return DataTypeHelper.g(Me.Operator, Operand.DataType)
        End Get
    End Property


    Protected Overloads Overrides ReadOnly Property IsConstCore() As Boolean
        Get
            ' The predicate is constant either when its outcome ignores the operand's value or
            ' when the operand itself is constant.
            If IsResultIndependentOnOperandValue Then Return True
            If Not Operand.IsConst Then Return False

            Return True
        End Get
    End Property

    Protected Overloads Overrides ReadOnly Property IsLambdaCore() As Boolean
        Get
            Return Operand.IsLambda
        End Get
    End Property

    Protected Overrides Function EvaluateConstant() As Object
        ' Builds a getter with no source and runs it once with Nothing as the row, so the result
        ' is the same value the row getters would produce.
        Return qy(Of Object)(Nothing, False).Invoke(Nothing)
    End Function

#Region "Cached Values"

    ''' <summary>
    ''' Computes whether the value of the <see cref="Operand"/> has No Influence on this <see cref="UnaryPredicate"/>' outcome.
    ''' </summary>
    Private ReadOnly Property IsResultIndependentOnOperandValue() As Boolean
        Get
            ' True only when the operator is d or e and DataTypeHelper.d returns False for the
            ' operand's type. In that case the getter's Is Nothing test below can be answered
            ' without reading the operand.
            If NeedsRefresh(CachedField.ResultIndependence) Then cachedIndependence = Not (DataTypeHelper.d(Me.Operand.DataType) OrElse (Me.Operator <> UnaryOperator.d AndAlso Me.Operator <> UnaryOperator.e))
            Return cachedIndependence
        End Get
    End Property
    Dim cachedIndependence As Boolean
    ''' <summary>
    ''' Only valid when the result is independent of the operand. It returns True for operator e and
    ''' False for operator d, matching the Not Is Nothing and Is Nothing getters below.
    ''' </summary>
    Private Function ConstantResult() As Object
        If Not IsResultIndependentOnOperandValue Then Throw New InvalidOperationException(StringTable.a(296271))
        Return (Me.Operator = UnaryOperator.e)
    End Function

#End Region

    Protected Overrides Function BuildFilterQuery(Of TRow, TKey)(ByVal target As IQueryTarget(Of TRow, TKey), ByVal accessor As IRowAccessor(Of TRow, TKey), ByVal flag As Boolean) As ConditionQuery(Of Boolean?, TRow, IConditionResult(Of TRow))
        ' For a, d and e, the code first checks whether the operand accepts this operator's search
        ' kind on the target and, if so, asks the operand for that search directly. Otherwise it
        ' builds the operand's own condition query and combines it through TriStateLogic: Not for
        ' a, ConditionalAnd for d and ConditionalOr for e. Operators b and c go to se.
        Select Case Me.Operator
            Case UnaryOperator.a
                If Operand(target, SearchCondition) Then Return Operand.qv(Of TRow)(SearchCondition, False, target)
                Return TriStateLogic.Not(Of TRow)(DirectCast(Operand, ExecutableExpression).qs(Of TRow, TKey)(target, accessor, flag))
            Case UnaryOperator.d
                If Operand(target, SearchCondition) Then Return Operand.qv(Of TRow)(SearchCondition, Nothing, target)
                Return TriStateLogic.ConditionalAnd(Of TRow)(DirectCast(Operand, ExecutableExpression).qs(Of TRow, TKey)(target, accessor, flag))
            Case UnaryOperator.e
                If Operand(target, SearchCondition) Then Return Operand.qv(Of TRow)(SearchCondition, Nothing, target)
                Return TriStateLogic.ConditionalOr(Of TRow)(DirectCast(Operand, ExecutableExpression).qs(Of TRow, TKey)(target, accessor, flag))
            Case Else : Return Me.se(Of TRow)()
        End Select
    End Function

    Protected Overloads Overrides ReadOnly Property AnyIndexSubqueryCore(ByVal Table As TableReference) As Boolean
        Get
            ' Operators a, d and e report True as soon as the operand accepts their search kind
            ' for the table, and otherwise ask the operand. Operators b and c never report True.
            ' Any other operator throws.
            Select Case Me.Operator
                Case UnaryOperator.a, UnaryOperator.d, UnaryOperator.e : If Operand(Table, SearchCondition) Then Return True
                    Return Operand.AnyIndexSubquery(Table)
                Case UnaryOperator.b, UnaryOperator.c
                    Return False
                Case Else
                    Throw New ApplicationException(String.Format(StringTable.a(296412), OperatorFormatter.a(Me.Operator)))
            End Select
        End Get
    End Property

    ''' <summary>
    ''' For operator a, the outer operator is dropped and inverted is set, so the caller knows the
    ''' operand it receives stands for the opposite truth value.
    ''' </summary>
    Public Overrides Function RewriteWithoutNegation(ByVal table As TableReference, Optional ByRef inverted As Boolean = False) As Expression2

        Select Case Me.Operator
            Case UnaryOperator.a
                inverted = True
                Return Me.Operand

            Case Else
                ' Operators d and e are swapped for their opposite unless the operand accepts only
                ' the current kind for this table. For example, with d, if the operand accepts
                ' kind g but not h, the swap would lose that search, so the base rewrite is used
                ' instead.
                If Me.NegativeOperatorExists Then
                    If Not NegativeOperatorLosesIndex(table) Then
                        inverted = True
                        Return Me.Factory.rq(Me.NegativeOperator, Me.Operand)
                    End If
                End If

        End Select


        Return MyBase.RewriteWithoutNegation(table, inverted)

    End Function


    ''' <summary>
    ''' Rewrites this <see cref="UnaryPredicate"/> for the given table.
    ''' </summary>
    Protected Overrides Function RewriteForTable(Optional ByVal table As TableReference = Nothing) As Expression2

        Dim Changed As Boolean = False
        ' The operand is rewritten first. Changed records whether that produced a different
        ' expression, which later decides whether the predicate must be rebuilt.
        Dim this As Expression2 = Me.Operand.qx(table, Changed)
        Select Case Me.Operator
            Case UnaryOperator.a
                ' For a, the rewritten operand is asked to drop its own negation. If it inverts,
                ' that inverted form replaces the whole predicate and is rewritten again.
                Dim Inverted As Boolean = False
                Dim this1 As Expression2 = this.RewriteWithoutNegation(table, Inverted)
                If Inverted Then Return this1.qx(table, False)

            Case UnaryOperator.d, UnaryOperator.e
                ' The rewritten operand is passed explicitly, so the check is made against it and
                ' not against the cached results for Me.Operand. When it accepts both kinds, the
                ' opposite operator is built and then rewritten again.
                If Me.NegativeOperatorObtainsIndex(table, this) Then Return Me.Factory.rq(Me.NegativeOperator, this).RewriteWithoutNegation(table, False).qx(table, False)

        End Select

        ' A changed operand requires a new predicate with the same operator, which is then
        ' rewritten for the table.
        If Changed Then Return Me.Factory.rq(Me.Operator, this).qx(table, False)

        Return MyBase.RewriteForTable(table)
    End Function

    ''' <summary>
    ''' Nothing is accepted only when DataTypeHelper.d returns True for this predicate's type. A
    ''' non-null value must pass DataTypeHelper.c against that type. Failures throw
    ''' ApplicationException with both type names and the predicate.
    ''' </summary>
    Private Sub ValidateValue(ByVal value As Object)
        'Null only works for nullable types.
        If value Is Nothing Then
            If DataTypeHelper.d(Me.DataType) Then Exit Sub

            Throw New ApplicationException(String.Format(StringTable.a(296425), DataTypeHelper.j(Me.DataType), Me))
        End If

        'See if they are (sort of) compatible.
        If DataTypeHelper.c(value.GetType, Me.DataType) Then Exit Sub

        'They are incompatible.
        Throw New ApplicationException(String.Format(StringTable.a(296006), DataTypeHelper.j(value.GetType), DataTypeHelper.j(Me.DataType), Me))
    End Sub

    Protected Overrides Function sd(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)
        ' WrapGetter returns the getter unchanged, so the result is exactly what CreateGetter
        ' builds.
        Return WrapGetter(Of TRow)(CreateGetter(Of TRow)(source))
    End Function

    Private Function CreateGetter(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)
        If Me.IsResultIndependentOnOperandValue Then
            ' The constant is computed once when the getter is built. Each row then returns it
            ' through a DeferredInvoker that is invoked immediately, without reading the operand.
            Dim Result As Object = ConstantResult()
            Return Function(Row) New DeferredInvoker(Of Object)(Function() Result).Invoke()

        Else
            Return CreateOperandGetter(source)
        End If
    End Function

    Private Function CreateOperandGetter(Of TRow)(ByVal source As ExpressionSource(Of TRow)) As Func(Of TRow, Object)
        ' The operand's getter is built once and captured by every lambda below, which then call
        ' it once per row.
        Dim Output As Func(Of TRow, Object) = DirectCast(Operand, ExecutableExpression).qy(Of TRow)(source, True)


        ' An Object operand is routed into the nullable branches of operators a, b and c, each of
        ' which calls ThrowIfObjectValue on non-null values.
        Dim SourceIsObject As Boolean = Operand.DataType Is GetType(Object)

        Select Case Me.Operator
            Case UnaryOperator.a
                Dim SourceDataType As Type = Operand.DataType
                Dim OutputDataType As Type = GetType(Boolean)
                ' A plain Boolean operand is negated directly. Boolean? or Object operands go
                ' through a nullable path where Nothing stays Nothing, since Not of an empty
                ' Boolean? is empty, while True becomes False.
                If SourceDataType Is OutputDataType Then Return Function(Row) Not CBool(Output(Row))

                If Operand.DataType Is GetType(Boolean?) OrElse SourceIsObject Then
                    Return Function(Row)
                               Dim Value As Object = Output(Row)
                               Dim Result As Boolean? = Nothing
                               If Value IsNot Nothing Then
                                   ThrowIfObjectValue(SourceIsObject, Value)
                                   Result = CBool(Value)
                               End If
                               Return Not Result
                           End Function
                End If

                Throw New ApplicationException(String.Format(StringTable.a(296156), OperatorFormatter.a(Me.Operator), DataTypeHelper.j(Operand.DataType)))

            Case UnaryOperator.b
                ' The nullable branches are tested before the plain ones for Long, Integer and
                ' Short. Nothing yields an empty result, and other values are converted and then
                ' have unary plus applied, which leaves them unchanged. Any other operand type
                ' throws ApplicationException.
                If Operand.DataType Is GetType(Long?) OrElse SourceIsObject Then
                    Return Function(Row)
                               Dim Value As Object = Output(Row)
                               Dim Result As Long? = Nothing
                               If Value IsNot Nothing Then
                                   ThrowIfObjectValue(SourceIsObject, Value)
                                   Result = CLng(Value)
                               End If
                               Return +Result
                           End Function

                ElseIf Operand.DataType Is GetType(Long) Then
                    Return Function(Row) CLng(Output(Row))

                ElseIf Operand.DataType Is GetType(Integer?) Then
                    Return Function(Row)
                               Dim Value As Object = Output(Row)
                               Dim Result As Integer? = Nothing
                               If Value IsNot Nothing Then
                                   Result = CInt(Value)
                               End If
                               Return +Result
                           End Function

                ElseIf Operand.DataType Is GetType(Integer) Then
                    Return Function(Row) CInt(Output(Row))

                ElseIf Operand.DataType Is GetType(Short?) Then
                    Return Function(Row)
                               Dim Value As Object = Output(Row)
                               Dim Result As Short? = Nothing
                               If Value IsNot Nothing Then
                                   Result = CShort(Value)
                               End If
                               Return +Result
                           End Function

                ElseIf Operand.DataType Is GetType(Short) Then
                    Return Function(Row) CShort(Output(Row))

                End If

                Throw New ApplicationException(String.Format(StringTable.a(296156), OperatorFormatter.a(Me.Operator), DataTypeHelper.j(Operand.DataType)))

            Case UnaryOperator.c
                ' Same type dispatch as for operator b, but the value is negated. For example, an
                ' Integer? 5 gives -5 and Nothing gives Nothing, while a plain Short 3 gives -3.
                If Operand.DataType Is GetType(Long?) OrElse SourceIsObject Then
                    Return Function(Row)
                               Dim Value As Object = Output(Row)
                               Dim Result As Long? = Nothing
                               If Value IsNot Nothing Then
                                   ThrowIfObjectValue(SourceIsObject, Value)
                                   Result = CLng(Value)
                               End If
                               Return -Result
                           End Function

                ElseIf Operand.DataType Is GetType(Long) Then
                    Return Function(Row) -CLng(Output(Row))

                ElseIf Operand.DataType Is GetType(Integer?) Then
                    Return Function(Row)
                               Dim Value As Object = Output(Row)
                               Dim Result As Integer? = Nothing
                               If Value IsNot Nothing Then
                                   Result = CInt(Value)
                               End If
                               Return -Result
                           End Function

                ElseIf Operand.DataType Is GetType(Integer) Then
                    Return Function(Row) -CInt(Output(Row))

                ElseIf Operand.DataType Is GetType(Short?) Then
                    Return Function(Row)
                               Dim Value As Object = Output(Row)
                               Dim Result As Short? = Nothing
                               If Value IsNot Nothing Then
                                   Result = CShort(Value)
                               End If
                               Return -Result
                           End Function

                ElseIf Operand.DataType Is GetType(Short) Then
                    Return Function(Row) -CShort(Output(Row))

                End If

                Throw New ApplicationException(String.Format(StringTable.a(296156), OperatorFormatter.a(Me.Operator), DataTypeHelper.j(Operand.DataType)))

            Case UnaryOperator.d
                ' Returns a boxed Boolean that is True when the operand's value for the row is
                ' Nothing.
                Return Function(Row) Output(Row) Is Nothing

            Case UnaryOperator.e
                ' The reverse test: True when the operand's value for the row is not Nothing.
                Return Function(Row) Not (Output(Row) Is Nothing)

            Case Else
                Throw New ApplicationException(String.Format(StringTable.a(296174), OperatorFormatter.a(Me.Operator)))
        End Select
    End Function

    Private Function WrapGetter(Of TRow)(ByVal getter As Func(Of TRow, Object)) As Func(Of TRow, Object)
        Return getter
    End Function

    ''' <summary>
    ''' Clears the validity flags and both index caches after the base reset, so every cached
    ''' operator-derived value is recomputed on its next read.
    ''' </summary>
    Public Overrides Sub ResetState()
        MyBase.ResetState()
        ClearCachedFields()
    End Sub
    Public Overrides Function NormalizeNegation(Optional ByVal simplify As Boolean = True, Optional ByRef changed As Boolean = False) As Expression2

        ' changed is reset first and then passed by reference to the operand, so it reports only
        ' changes made by this call.
        changed = False
        Dim Normalized As Expression2 = Operand.NormalizeNegation(simplify, changed)
        Dim this As Expression2 = Me
        ' The predicate is rebuilt only when the operand's normalization changed something.
        ' Otherwise the same instance is reused.
        If changed Then this = Factory.rq([Operator], Normalized)

        If simplify Then
            Dim Rewritten As Boolean = False
            ' Simplification rewrites with no table, and changed becomes True if either
            ' normalization or this rewrite altered the expression.
            this = this.qx(Nothing, Rewritten)
            changed = (changed OrElse Rewritten)
        End If
        Return this
    End Function


#Region "Cached Values"

    ''' <summary>
    ''' Computes if a Field is Valid.
    ''' </summary>
    Private Property FieldValid(ByVal Field As CachedField) As Boolean
        Get
            Return validFields(Field)
        End Get
        Set(ByVal value As Boolean)
            validFields(Field) = value
        End Set
    End Property

    ''' <summary>
    ''' Computes if a Field is Valid, and if not, Validates it.
    ''' </summary>
    ''' <returns>Returns True when the Value was Invalid.</returns>
    Private Function NeedsRefresh(ByVal field As CachedField) As Boolean
        ' The field is marked valid before the caller computes its value. The result is True
        ' exactly once between clears, so the caller fills its cache on that call only.
        If Not FieldValid(field) Then
            FieldValid(field) = True
            Return True
        End If

        Return False
    End Function

    Private Sub ClearCachedFields()
        ' validFields is declared with upper bound 4, so indices 0 to 4 cover the whole array.
        For Index As Integer = 0 To 4
            validFields(Index) = False
        Next

        obtainsIndexCache.Clear()
        losesIndexCache.Clear()
    End Sub
    Private ReadOnly obtainsIndexCache As New Dictionary(Of ReferenceBox(Of TableReference), Boolean)
    Private ReadOnly losesIndexCache As New Dictionary(Of ReferenceBox(Of TableReference), Boolean)
    Dim validFields(4) As Boolean


    Private Shared Sub ThrowIfObjectValue(ByVal sourceIsObject As Boolean, ByVal value As Object)
        ' Throws InvalidOperationException, with the value in its message, when sourceIsObject is
        ' True and the value is not Nothing. Otherwise it does nothing.
        If sourceIsObject AndAlso value IsNot Nothing Then Throw New InvalidOperationException(String.Format(StringTable.a(296746), value))
    End Sub

#End Region

End Class
