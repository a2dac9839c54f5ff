''' <summary>
''' The base of the stored filter conditions: records (EntityBase) like the others, so the
''' filter-editor elements load and keep them with the model's records. Its record types name the
''' roles of FilterRecord differently: GetValueAt and SetValueAt by column position, CloneBase to
''' copy, OnPropertyChange to count a change, InitializeNew and CopyBaseValues.
''' </summary>
Friend MustInherit Class FilterConditions
	Inherits EntityBase

	''' <summary>
	''' How a condition compares. The numbers are stored, so they must not change.
	''' </summary>
	Public Enum eFilterCondition
		Invalid = 0
		Equal = 1
		NotEqual = 2
		HigherOrEqual = 3
		LowerOrEqual = 4
	End Enum

	Protected Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
	End Sub

	Protected Overrides Function GetFieldValue(ByVal ordinal As Integer) As Object
		Return Me.GetValueAt(ordinal)
	End Function

	Protected Overrides Sub SetFieldValue(ByVal ordinal As Integer, ByVal value As Object)
		Me.SetValueAt(ordinal, value)
	End Sub

	''' <summary>The value of the column at the position. A record type overrides this or GetFieldValue.</summary>
	Protected Overridable Function GetValueAt(ByVal index As Integer) As Object
		Return MyBase.GetFieldValue(index)
	End Function

	''' <summary>Writes the value of the column at the position, without counting it as a change.</summary>
	Protected Overridable Sub SetValueAt(ByVal index As Integer, ByVal value As Object)
		MyBase.SetFieldValue(index, value)
	End Sub

	Protected Overrides Function CopyWithOptions(ByVal options As CopyOptions) As FilterRecord
		Return Me.CloneBase(options)
	End Function

	''' <summary>A copy of the record made as the options say. A record type overrides this or Copy.</summary>
	Protected Overridable Function CloneBase(ByVal options As CopyOptions) As FilterRecord
		Return MyBase.CopyWithOptions(options)
	End Function

	''' <summary>Counts the column as changed; the same as SetPropertyValue.</summary>
	Protected Sub OnPropertyChange(ByVal column As IColumn)
		Me.SetPropertyValue(column)
	End Sub

	''' <summary>Makes this a new record; the same as OnNewRecord.</summary>
	Protected Sub InitializeNew()
		Me.OnNewRecord()
	End Sub

	''' <summary>Takes the source's state as the options say; the same as CopyFrom.</summary>
	Protected Sub CopyBaseValues(ByVal options As CopyOptions, ByVal source As FilterRecord)
		Me.CopyFrom(options, source)
	End Sub

End Class
