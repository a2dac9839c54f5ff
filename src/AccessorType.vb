''' <summary>
''' How a column's value is reached. Managed columns are kept by the table itself (key, trashed
''' flag, position), settable ones are set through the record's properties, binary ones hold raw
''' bytes; NotNull and Nullable tell whether a schema column takes empty values. The other names
''' are the ones the table and schema files use for the same kinds.
''' </summary>
<Flags()>
Friend Enum AccessorType
	None = 0
	Managed = 1
	Settable = 2
	Binary = 4
	NotNull = 8
	Nullable = 16
	Direct = Managed
	[Private] = Managed
	Inherited = Managed
	Converted = Settable
	[Public] = Settable
	Declared = Settable
	[Default] = Settable
	a = Managed
	b = Settable
	c = Binary
End Enum
