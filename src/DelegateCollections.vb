Option Explicit On
Option Infer Off
Option Strict On

Imports System
Imports System.Linq.Expressions


''' <summary>
''' Constructs a Property / Field Getter Setter.
''' </summary>
Friend Class PropertyAccessorFactory
    ''' <summary>
    ''' Only the shared factory method is meant to be used, so construction always throws.
    ''' </summary>
    Private Sub New()
        Throw New InvalidOperationException(StringTable.a(17466))
    End Sub

    Public Shared Function CreateAccessor(Of TProperty)(ByVal expr As Expression(Of Func(Of TProperty))) As PropertyAccessor(Of TProperty)
        Return New PropertyAccessor(Of TProperty)(expr)
    End Function
End Class

''' <summary>
''' Constructs a Property / Field Getter Setter.
''' </summary>
''' <typeparam name="TProperty">The type of property / field.</typeparam>
Friend Class PropertyAccessor(Of TProperty)
    Private ReadOnly Setter As Action(Of TProperty)
    Private ReadOnly Getter As Func(Of TProperty)

    ''' <summary>
    ''' Constructs a Property / Field Getter Setter.
    ''' Accepts a Lambda that specifies the Object Instance in 
    ''' the closure, and the emember name in the expression.
    ''' </summary>
    ''' <param name="expr">Lambda Expression.</param>
    Public Sub New(ByVal expr As Linq.Expressions.Expression(Of Func(Of TProperty)))
        ' The lambda body must be a bare member access such as Function() obj.Name; any other body
        ' fails this cast.
        Dim body As MemberExpression = CType(expr.Body, MemberExpression)
        ' The instance stays an expression and is read again on every call, so the accessor
        ' follows whatever the captured variable holds at that moment.
        Dim objInstance As Expression = body.Expression ' Object Instance.

        Dim value As ParameterExpression = Expression.Parameter(GetType(TProperty))

        ' For a property, public get and set accessors are both needed, because both calls are
        ' built here at construction.
        If TypeOf body.Member Is System.Reflection.PropertyInfo Then
            Dim prop As System.Reflection.PropertyInfo = CType(body.Member, System.Reflection.PropertyInfo)

            Setter = Expression.Lambda(Of Action(Of TProperty))(Expression.Call(objInstance, prop.[GetSetMethod](), value), value).Compile()
            Getter = Expression.Lambda(Of Func(Of TProperty))(Expression.[Call](objInstance, prop.GetGetMethod()), New ParameterExpression() {}).Compile()
        ElseIf TypeOf body.Member Is System.Reflection.FieldInfo Then
            Dim field As System.Reflection.FieldInfo = CType(body.Member, System.Reflection.FieldInfo)

            Setter = Expression.Lambda(Of Action(Of TProperty))(Expression.Assign(body, value), value).Compile()
            Getter = Expression.Lambda(Of Func(Of TProperty))(Expression.Field(objInstance, field), New ParameterExpression() {}).Compile()
        End If
    End Sub

    Public Function GetValue() As TProperty
        Return Me.Getter.Invoke()
    End Function
    Public Sub SetValue(ByVal value As TProperty)
        Me.Setter.Invoke(value)
    End Sub
End Class
